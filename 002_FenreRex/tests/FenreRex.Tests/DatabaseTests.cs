/*
 * Exercises the program's data layer directly: operators, suppliers, product categories and
 * products are added through the BLL and DAL classes, read back, and removed again at the end.
 * Names come from Unique, so repeated runs don't collide. The assembly attribute turns off
 * parallel runs, because every test shares one database and static state such as
 * Product.pageindex.
 */
using System;
using System.Collections;
using System.Data;
using System.Linq;
using FenreRex.BLL;
using FenreRex.DAL;
using Xunit;
using static ScreenTests;

// The procedures of the program's database, through the program's own DAL and BLL classes and
// the SQL Server stand-in.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

public class DatabaseTests
{

    [Fact]
    public void Operator_AddedLogsInWithItsPassword_AndItsAccountIsTaken()
    {
        string account = Unique("op");
        var op = new Operator(account, "测试员", "Secret1", "客户资料,样品管理", "Tester");
        Assert.True(op.Add());
        try
        {
            // The password differs in case and has a trailing space, yet login must succeed, so
            // the check ignores both; a successful login also sets Operator.current, which the
            // next two lines read.
            Assert.True(new Operator(account, "secret1 ").login());
            Assert.Equal("测试员", Operator.current.OpName);
            Assert.True(Operator.current.CheckPopedom("样品管理"));
            Assert.False(new Operator(account, "wrong").login());
            Assert.False(new Operator(Unique("nobody"), "Secret1").login());
            Assert.True(Operator.isExistAccount(account, 0));
            // The second argument excludes that id, so an account is not reported as taken by its
            // own record.
            Assert.False(Operator.isExistAccount(account, op.id));
        }
        finally
        {
            Operator.Delete(op.id);
        }
    }

    [Fact]
    public void ProviderList_IsPagedAndFiltered_WithTheTotalCount()
    {
        string name = Unique("厂");
        var added = new[] { 1, 2, 3 }.Select(i => new Provider("T" + i, 2, name + i, "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")).ToList();
        foreach (Provider p in added) Assert.True(p.Add());
        try
        {
            // Page 2 with a page size of 2, ordered by id descending: the three rows run 3, 2, 1,
            // so page 1 holds the third and second and page 2 only the first added, while
            // ItemCount still counts all three.
            var page = Provider.GetList(2, 2, "CompanyName like N'" + name + "%'", "id desc");
            Assert.Equal(3, page.ItemCount);
            Assert.Single(page.List.Rows.Cast<DataRow>());
            Assert.Equal(name + "1", page.List.Rows[0]["companyName"]);
            Assert.IsType<int>(page.List.Rows[0]["id"]);
            Assert.True(Provider.isExistName(0, name + "2"));
            // An empty filter and order with a very large page size must count every supplier,
            // which is the three added here and at least two more.
            Assert.True(Provider.GetList(1, 1000000, "", "").ItemCount >= 5);
        }
        finally
        {
            foreach (Provider p in added) Provider.Delete(p.Id);
        }
    }

    [Fact]
    public void ProductSortNode_AddRenameDelete()
    {
        string name = Unique("类");
        ProductSort.Node_Add("1", name, "Kind");
        DataRow node = Product.BindTree2().Rows.Cast<DataRow>().Single(r => (string)r["sortName"] == name);
        // The pid is the parent id passed to Node_Add as "1", so the node sits under that
        // category.
        Assert.Equal(1, node["pid"]);
        string id = node["id"].ToString();
        ProductSort.Node_Edit(id, name + "二", "Kind 2");
        Assert.Equal("Kind 2", Product.BindTree2().Rows.Cast<DataRow>().Single(r => r["id"].ToString() == id)["nameEN"]);
        Assert.Contains(name + "二", Product.Product_tree2_value(id));
        ProductSort.Node_Del(id);
        Assert.DoesNotContain(Product.BindTree2().Rows.Cast<DataRow>(), r => r["id"].ToString() == id);
    }

    [Fact]
    public void Product_AddUpdateDelete_WithTheProgramsTextValues()
    {
        // Every value is text, as the screens pass them: Price1 "12.5" must come back as the
        // decimal 12.5, InDate as a DateTime, and the empty Box_l as DBNull.
        var ht = new Hashtable { ["Prd_ItemNo"] = Unique("T"), ["Prd_CName"] = "测试产品", ["TreeId"] = "2", ["Price1"] = "12.5",
            ["Box_l"] = "", ["InDate"] = "2024/5/6 13:45:12", ["SHDate"] = "2024-05-06 01:45:12", ["ViewFlag"] = "0" };
        int id = Product.Add(ht);
        Assert.True(id > 0);
        DataRow row = Product.View(id.ToString()).Rows[0];
        Assert.Equal(12.5m, row["Price1"]);
        Assert.Equal(new DateTime(2024, 5, 6, 13, 45, 12), row["InDate"]);
        Assert.Equal(DBNull.Value, row["Box_l"]);

        // Update finds the row by Prd_ID and returns that id.
        ht["Prd_ID"] = id;
        ht["Prd_CName"] = "改过的产品";
        Assert.Equal(id, Product.Update(ht));
        Assert.Equal("改过的产品", Product.View(id.ToString()).Rows[0]["Prd_CName"]);

        // pageindex is static and is read by the paged query, which in turn sets Recount, so it is
        // set before the call and Recount is read after it.
        Product.pageindex = 1;
        var page = Product.GetSeriesListPaged(12, " Prd_ItemNo='" + ht["Prd_ItemNo"] + "'", "Prd_ID desc", Product.Colums);
        Assert.Equal(1, Product.Recount);
        Assert.Equal(id, page.List.Rows[0]["Prd_ID"]);

        Assert.NotEqual(0, Product.delProduct(id.ToString()));
        Assert.Equal(0, Product.View(id.ToString()).Rows.Count);
    }
}
