/*
 * Runs one job per screen: it opens the real form, fills its controls, presses its buttons or
 * calls its private handlers, and then checks the effect in the database, in files or in other
 * forms. Dialogs raised along the way are answered through Answering, either with a fixed result
 * or with a handler that fills the dialog in. Where a test asserts the count that Answering
 * returns, the step must raise exactly that many dialogs. Data a test adds carries a Unique name
 * and is removed in finally, and files a test changes are read first and written back afterwards.
 */
using System;
using System.Data;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Ellanor.Functions;
using FenreRex;
using FenreRex.BaseInfo;
using FenreRex.DAL;
using FenreRex.Function;
using FenreRex.Quotation;
using FenreRex.Setting;
using Xunit;
using static ScreenTests;

// One test a screen's job, through the screens' own code and the SQL Server stand-in.
public class ScreenJobTests
{

    /// <summary>
    /// Detail forms keep their inputs in a container field named Fields; the text boxes come back
    /// in the order of its Controls collection, so index 0 is the first input.
    /// </summary>
    static TextBox[] Inputs(Form dialog) =>
        Field<Control>(dialog, "Fields").Controls.OfType<TextBox>().ToArray();

    [Fact]
    public void CompanyInfo_SavedNameTitlesTheMainWindow_AndAnEmptyNameIsRefused()
    {
        // MainText is read before the test and saved back in finally, so later tests see the old
        // company name.
        string before = DataBase.RunExecuteScalarStr("MainText");
        using (var form = new CompanyInfoFrm())
        {
            form.Show();
            Application.DoEvents();
            TextBox name = Inputs(form)[0];
            Assert.Equal(before, name.Text);
            try
            {
                name.Text = "";
                // An empty name is refused with one prompt and leaves MainText as it was.
                Assert.Equal(1, Answering(DialogResult.OK, () => form.AcceptButton.PerformClick()));
                Assert.Equal(before, DataBase.RunExecuteScalarStr("MainText"));
                name.Text = "测试公司";
                Answering(DialogResult.OK, () => form.AcceptButton.PerformClick());
                Assert.Equal("测试公司", DataBase.RunExecuteScalarStr("MainText"));
            }
            finally
            {
                // The original name is saved back through the same button.
                name.Text = before;
                Answering(DialogResult.OK, () => form.AcceptButton.PerformClick());
            }
        }
    }

    [Fact]
    public void Operator_AddedWithoutARight_SeesThatMenuDisabled_ChangesItsPassword_AndADuplicateIsRefused()
    {
        string account = Unique("op");
        using (var form = new OperatorFrm())
        {
            form.Show();
            Application.DoEvents();
            Field<TextBox>(form, "opNo").Text = account;
            Field<TextBox>(form, "pwd").Text = "pw";
            var rights = Field<CheckedListBox>(form, "rights");
            // Only the 样品管理 right is checked, so the new operator lacks every other right.
            for (int i = 0; i < rights.Items.Count; i++) rights.SetItemChecked(i, (string)rights.Items[i] == "样品管理");
            Run(form, "AddOperator");
            // The first call adds the account; adding the same account a second time is refused
            // with one prompt.
            Assert.Equal(1, Answering(DialogResult.OK, () => Run(form, "AddOperator")));
        }
        // The row is looked up after the form closes, so that its id can be deleted in finally.
        DataRow row = Operator.GetList().Rows.Cast<DataRow>().Single(r => (string)r["OpNo"] == account);
        try
        {
            Assert.True(new Operator(account, "pw").login());
            using (var change = new ChangePwdFrm())
            {
                change.Show();
                TextBox[] boxes = AllControls(change).OfType<TextBox>().ToArray();
                boxes[0].Text = "wrong";
                boxes[1].Text = boxes[2].Text = "pw2";
                Button ok = Field<Button>(change, "OkButton");
                // A wrong old password gives one prompt and leaves DialogResult at None, so the
                // form stays open for a second try.
                Assert.Equal(1, Answering(DialogResult.OK, () => ok.PerformClick()));
                Assert.Equal(DialogResult.None, change.DialogResult);
                boxes[0].Text = "pw";
                Answering(DialogResult.OK, () => ok.PerformClick());
            }
            // The new password replaces the old one, and this last successful login sets the
            // operator whose rights Main reads.
            Assert.False(new Operator(account, "pw").login());
            Assert.True(new Operator(account, "pw2").login());
            using (var main = new Main())
            {
                main.Show();
                Application.DoEvents();
                // Main is built after that login, so its menus follow the operator's rights: the
                // customer menu is off and the product settings menu is on.
                Assert.False(Field<ToolStripMenuItem>(main, "tsmCustomer").Enabled);
                Assert.True(Field<ToolStripMenuItem>(main, "tsmProductSet").Enabled);
            }
        }
        finally
        {
            Operator.Delete((int)row["id"]);
        }
    }

    [Fact]
    public void Customers_ListFollowsTheChosenCategory_AndADuplicateNameIsFound()
    {
        var sort = new CustomerSort(0, Unique("类"));
        Assert.True(sort.Add());
        var customer = new Customer { CompanyName = Unique("客户"), CustomerSid = sort.id };
        Assert.True(customer.Add());
        try
        {
            Assert.True(Customer.isExistName(0, customer.CompanyName));
            // Passing the customer's own id excludes it, so only another company with the same
            // name would count.
            Assert.False(Customer.isExistName(customer.Id, customer.CompanyName));
            using (var form = new CustomerFrm())
            {
                form.Show();
                Application.DoEvents();
                var tree = Field<TreeView>(form, "tree");
                // Tree nodes are keyed by the category id as text; selecting one must reload the
                // grid with that category's customers only, which here is the single customer
                // added.
                tree.SelectedNode = tree.Nodes.Find(sort.id.ToString(), true).Single();
                Application.DoEvents();
                var rows = ((DataTable)Field<DataGridView>(form, "grid").DataSource).Rows.Cast<DataRow>().ToArray();
                Assert.Equal(new[] { customer.CompanyName }, rows.Select(r => r["CompanyName"]).ToArray());
            }
        }
        finally
        {
            Customer.Delete(customer.Id);
            CustomerSort.Delete(sort.id);
        }
    }

    // The detail form shown as the supplier list shows it (modal): a duplicate name is refused and
    // the form stays open with what was typed; a new name is saved. The saved supplier shows its
    // category by name, the list titles its name column, and its delete takes the row picked in the sorted list.
    [Fact]
    public void Supplier_AddedInItsDetailForm_AfterADuplicateNameIsRefused_AndListedAndShownByName()
    {
        var sort = new ProviderSort(0, Unique("厂类"));
        Assert.True(sort.Add());
        string name = Unique("厂");
        try
        {
            int id;
            using (var detail = new ProviderDetailFrm())
            {
                detail.editstatus = EditStatus.AddNew;
                TextBox[] boxes = Inputs(detail);
                // sortId is private to the PartyDetail base class, so it is set through that type;
                // it gives the new supplier its category without going through the category
                // picker.
                typeof(PartyDetail).GetField("sortId", BindingFlags.Instance | BindingFlags.NonPublic).SetValue(detail, sort.id);
                int tries = 0;
                bool busy = false;
                DialogResult result = DialogResult.None;
                // The handler sees every form shown, including the detail form itself: message
                // boxes get OK, while for the detail form a typing-and-accept step is queued with
                // BeginInvoke, so it runs once ShowDialog has the form on screen.
                Answering(f =>
                {
                    if (f != detail) { f.DialogResult = DialogResult.OK; return; }
                    // busy stops a second step from being queued while one is still waiting, if
                    // the handler is called again for the detail form.
                    if (busy) return;
                    busy = true;
                    detail.BeginInvoke(new Action(() =>
                    {
                        // The first try uses a name expected to exist already; after that is
                        // refused, the typed text must still be there, and the second try replaces
                        // it with the unique name.
                        if (tries++ == 0) boxes[2].Text = "澄海宏达塑料厂";
                        else { Assert.Equal("澄海宏达塑料厂", boxes[2].Text); boxes[2].Text = name; }
                        detail.AcceptButton.PerformClick();
                        busy = false;
                    }));
                }, () => result = detail.ShowDialog());
                // Two accepts are expected: the refused one, and the one that saves and closes
                // with OK.
                Assert.Equal(2, tries);
                Assert.Equal(DialogResult.OK, result);
                id = detail.ID;
            }
            var saved = new Provider(id);
            saved.GetModel();
            Assert.Equal(name, saved.CompanyName);
            Assert.Equal(sort.id, saved.ProviderSid);
            Assert.True(ProviderSort.HasCompanyInSort(sort.id));
            // Reopened for Modify by id, the form must show the category by its name.
            using (var shown = new ProviderDetailFrm { ID = id, editstatus = EditStatus.Modify })
            {
                shown.Show();
                Application.DoEvents();
                Assert.Equal(sort.sortName, ((TextBox)typeof(PartyDetail).GetField("sortName", BindingFlags.Instance | BindingFlags.NonPublic).GetValue(shown)).Text);
            }
            using (var list = new ProviderFrm())
            {
                list.Show();
                Application.DoEvents();
                Run(list, "BindList");
                DataGridView grid = Field<DataGridView>(list, "providerList");
                // Column 0 is hidden, and column 2 is bound to CompanyName with the header 名称.
                Assert.False(grid.Columns[0].Visible);
                Assert.Equal("CompanyName", grid.Columns[2].DataPropertyName);
                Assert.Equal("名称", grid.Columns[2].HeaderText);
                // Sorted newest first, the supplier just added is the grid's first row but not the table's.
                grid.Sort(grid.Columns[0], System.ComponentModel.ListSortDirection.Descending);
                grid.CurrentCell = grid.Rows[0].Cells[2];
                // Yes confirms the delete; the supplier being gone afterwards shows that the
                // handler used the current row of the sorted grid.
                Answering(DialogResult.Yes, () => Run(list, "deleteBtn_Click", list, EventArgs.Empty));
                Assert.False(Provider.isExistName(0, name));
            }
            Provider.Delete(id);
        }
        finally
        {
            ProviderSort.Delete(sort.id);
        }
    }

    [Fact]
    public void Settings_AreWrittenWhereTheProgramReadsThem()
    {
        string folder = Application.StartupPath;
        // Both files are read up front and written back in finally, because the forms change them
        // on disk.
        string xml = File.ReadAllText(Path.Combine(folder, "XMLConfig", "LanguageSet.xml"));
        string ini = File.ReadAllText(Path.Combine(folder, "FormLayout", "列名设置.ini"));
        try
        {
            using (var form = new SetLanguage())
            {
                RadioButton english = AllControls(form).OfType<RadioButton>().Single(r => r.Text == "英文");
                // The form is never shown; choosing 英文 must store value 2, which is read back
                // after the form is disposed.
                english.Checked = true;
            }
            Assert.Equal("2", new FenreRex.Config.XmlControl(folder + "//XMLConfig//LanguageSet.xml").read("TreeSeting", "Language", "value"));

            using (var form = new FileCaption())
            {
                form.Show();
                Application.DoEvents();
                DataTable fields = (DataTable)Field<DataGridView>(form, "Grid").DataSource;
                // Column 0 holds the field name, column 1 its title and column 2 whether it is
                // visible; the ini file stores the unchecked box as "0".
                DataRow cname = fields.Rows.Cast<DataRow>().Single(r => (string)r[0] == "Prd_CName");
                cname[1] = "品名";
                cname[2] = false;
                Answering(DialogResult.OK, () => AllControls(form).OfType<Button>().Single(b => b.Text == "保存").PerformClick());
            }
            var layout = new LayerOut(folder + "\\FormLayout\\列名设置.ini");
            Assert.Equal("品名", layout.IniReadValue("Prd_CName", "Title"));
            Assert.Equal("0", layout.IniReadValue("Prd_CName", "Visible"));
        }
        finally
        {
            File.WriteAllText(Path.Combine(folder, "XMLConfig", "LanguageSet.xml"), xml);
            File.WriteAllText(Path.Combine(folder, "FormLayout", "列名设置.ini"), ini);
        }
    }

    [Fact]
    public void Formula_AddedInItsScreen_IsUsedByTheBoxSizeRules()
    {
        string name = Unique("式");
        using (var form = new ExpressionFrm())
        {
            form.Show();
            Application.DoEvents();
            Field<TextBox>(form, "name").Text = name;
            Field<TextBox>(form, "formula").Text = "长*宽*高/1000*参数";
            AllControls(form).OfType<Button>().Single(b => b.Text == "增加").PerformClick();
            Field<TextBox>(form, "formula").Text = "长*(宽";
            // The unbalanced "长*(宽" is refused on 修改 with one prompt, so the stored formula keeps
            // its first text, as checked below.
            Assert.Equal(1, Answering(DialogResult.OK, () => AllControls(form).OfType<Button>().Single(b => b.Text == "修改").PerformClick()));
        }
        var expressions = new FenreRex.DAL.Expression.Expressions();
        try
        {
            Assert.Equal("长*宽*高/1000*参数", expressions.Getlist().Rows.Cast<DataRow>().Single(r => (string)r["ExpressionName"] == name)["Expression"]);
            // Near picks the closest value: for 10 the distances 9, 2 and 38 pick 12; for 6 in an
            // unsorted list the distances 6 and 5 pick 1.
            Assert.Equal(12, Expressions.Near(10, new[] { 1, 12, 48 }));
            Assert.Equal(1, Expressions.Near(6, new[] { 12, 1 }));
            // 60*40*50 is 120000, divided by 1000 is 120, times 0.06 is 7.2; the last argument
            // compares to 6 decimal places, and the next line shows a minus applies to a whole
            // parenthesised group, giving -3*3/2.
            Assert.Equal(7.2, Expressions.EvaluateSimpleExpression1("60*40*50/1000*0.06"), 6);
            Assert.Equal(-4.5, Expressions.EvaluateSimpleExpression1("-(1+2)*3/2"), 6);
            // An unbalanced parenthesis throws FormatException rather than yielding a value.
            Assert.Throws<FormatException>(() => Expressions.EvaluateSimpleExpression1("2*(3"));
        }
        finally
        {
            expressions.Delete(name);
        }
    }

    // The seed formula 标准外箱 chosen for a new product of 60 x 40 x 50 gives its box volume.
    [Fact]
    public void SeedFormula_GivesTheBoxVolumeOfANewProduct()
    {
        using (var add = new FenreRex.Product.Addproduct(1, 0))
        {
            add.Show();
            Application.DoEvents();
            // These sizes feed the formula: 60×40×50 is 120000, and the expected 0.12 is that
            // number divided by 1000000.
            Field<TextBox>(add, "txtPrd_cp_l").Text = "60";
            Field<TextBox>(add, "txtPrd_cp_w").Text = "40";
            Field<TextBox>(add, "txtPrd_cp_h").Text = "50";
            Answering(f =>
            {
                // Only the formula chooser is answered by selecting 标准外箱 and accepting; any other
                // dialog is closed with OK.
                if (!(f is FenreRex.Product.ExpressionCommon)) { f.DialogResult = DialogResult.OK; return; }
                Field<ListView>(f, "choices").Items.Cast<ListViewItem>().Single(i => i.Text == "标准外箱").Selected = true;
                ((Button)f.AcceptButton).PerformClick();
            }, () => Run(add, "button6_Click", add, EventArgs.Empty));
            Assert.Equal("0.12", Field<TextBox>(add, "txtBoxSize").Text);
        }
    }

    [Fact]
    public void Quotation_SavedWithItsLines_IsFoundReloadedAndPreviewed_AndNeedsAnOrderNumber()
    {
        string customer = Unique("客");
        string order;
        using (var form = new Quotefrm())
        {
            form.Show();
            Application.DoEvents();
            // A new quotation proposes a number made of Q and today's date as yyyyMMdd; it is kept
            // to find, reload and finally delete the saved quotation.
            order = Field<TextBox>(form, "orderNo").Text;
            Assert.StartsWith("Q" + DateTime.Today.ToString("yyyyMMdd"), order);
            Field<ComboBox>(form, "customer").Text = customer;
            DataTable lines = Field<DataSet>(form, "data").Tables["QuotationList"];
            // Line values go in the table's column order; the 48 in the fifth column comes back
            // below as PCSPIN.
            lines.Rows.Add(null, null, "A1001", "60x40x50", 48, 0.12, 10, 480, "1.25");
            lines.Rows.Add(null, null, "A1002", "55x45x60", 24, 0.15, 5, 120, "2.80");
            // Save is called directly, with its prompt answered OK.
            Answering(DialogResult.OK, form.Save);

            Field<TextBox>(form, "orderNo").Text = "";
            // With the order number cleared, the save button is refused with one prompt.
            Assert.Equal(1, Answering(DialogResult.OK, () => AllControls(form).OfType<Button>().Single(b => b.Text == "保存").PerformClick()));
        }
        var quotations = new QuotationNo();
        try
        {
            // Once the number is used, the generator's next number must differ from it.
            Assert.NotEqual(order, quotations.GetOrderNo().Rows[0][0]);
            using (var list = new QuetoList())
            {
                list.Show();
                Field<TextBox>(list, "customer").Text = customer;
                // Search filters on the customer typed in, so only the one quotation must come
                // back.
                list.Search();
                DataTable found = (DataTable)Field<DataGridView>(list, "grid").DataSource;
                Assert.Equal(new object[] { order }, found.Rows.Cast<DataRow>().Select(r => r["OrderNO"]).ToArray());
            }
            // Opening Quotefrm with the order number must reload the customer and the lines as
            // saved, in the same order.
            using (var again = new Quotefrm(order))
            {
                again.Show();
                Application.DoEvents();
                Assert.Equal(customer, Field<ComboBox>(again, "customer").Text);
                DataTable lines = Field<DataSet>(again, "data").Tables["QuotationList"];
                Assert.Equal(new object[] { "A1001", "A1002" }, lines.Rows.Cast<DataRow>().Select(r => r["Prd_itemNO"]).ToArray());
                Assert.Equal(48, lines.Rows[0]["PCSPIN"]);

                // Print opens QuotePrint, whose preview button opens RptQuoteFrm; neither is
                // returned to the test, so both are found through Application.OpenForms.
                Run(again, "Print");
                using (QuotePrint print = Application.OpenForms.OfType<QuotePrint>().Single())
                {
                    Application.DoEvents();
                    Run(print, "btnPreview_Click", print, EventArgs.Empty);
                }
                using (var preview = Application.OpenForms.OfType<FenreRex.RPTFrom.RptQuoteFrm>().Single())
                {
                    DataTable shown = (DataTable)AllControls(preview).OfType<DataGridView>().Single().DataSource;
                    Assert.Equal(new object[] { "A1001", "A1002" }, shown.Rows.Cast<DataRow>().Select(r => r["Prd_itemNO"]).ToArray());
                    // The preview's heading must carry the customer after 客户.
                    Assert.Contains(AllControls(preview).OfType<Label>(), l => l.Text.Contains("客户 " + customer));
                }
            }
        }
        finally
        {
            // The quotation's lines and its number row are deleted in one parameterised batch,
            // lines first.
            using (var c = new System.Data.SqlClient.SqlConnection(SqlHelper.GetConnStr()))
            using (var delete = new System.Data.SqlClient.SqlCommand("DELETE FROM QuotationList WHERE OrderNO = @o; DELETE FROM QuotationNo WHERE OrderNO = @o", c))
            {
                delete.Parameters.AddWithValue("@o", order);
                c.Open();
                delete.ExecuteNonQuery();
            }
        }
    }

    [Fact]
    public void Report_OfTheSelectedProducts_HoldsExactlyThose_AndNeedsATemplate()
    {
        string ids = string.Join(",", DataBase.RunProcGetTable("GetProductState").Rows.Cast<DataRow>().Take(2).Select(r => r["Prd_ID"].ToString()));
        using (var choice = new FenreRex.RPT.ChoiceRPT(ids))
        {
            choice.Show();
            Application.DoEvents();
            var templates = Field<ListBox>(choice, "listBox1");
            // 产品清单 is selected by default; with no template selected, printing is refused with one
            // prompt and no report form opens.
            Assert.Equal("产品清单", templates.SelectedItem);
            templates.SelectedIndex = -1;
            Assert.Equal(1, Answering(DialogResult.OK, () => Run(choice, "btnPrint_Click", choice, EventArgs.Empty)));
            Assert.Empty(Application.OpenForms.OfType<FenreRex.RPTFrom.Thumbnails_Top>());

            templates.SelectedIndex = 0;
            // With the first template selected, printing opens the report as a Thumbnails_Top
            // form, found below through Application.OpenForms.
            Run(choice, "btnPrint_Click", choice, EventArgs.Empty);
        }
        using (var report = Application.OpenForms.OfType<FenreRex.RPTFrom.Thumbnails_Top>().Single())
        {
            Application.DoEvents();
            DataGridView grid = AllControls(report).OfType<DataGridView>().Single();
            var shown = ((DataTable)grid.DataSource).Rows.Cast<DataRow>().Select(r => r["Prd_ID"].ToString()).ToArray();
            // The report grid must hold exactly the chosen ids, in the order they were given.
            Assert.Equal(ids.Split(','), shown);
        }
    }
}
