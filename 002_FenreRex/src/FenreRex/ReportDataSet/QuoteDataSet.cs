/*
 * Typed-by-hand data set holding one table, QuotationList, of quote lines keyed by id. Quotefrm
 * binds its grid to this table and passes the whole set to QuoteAccess to fill and update it.
 */
using System;
using System.Data;

namespace FenreRex.ReportDataSet
{
    /// <summary>
    /// 报价明细数据集：表 QuotationList，列与 QuoteAccess 的参数对应。
    /// </summary>
    public class QuoteDataSet : DataSet
    {
        public QuoteDataSet()
        {
            DataSetName = "QuoteDataSet";
            DataTable table = Tables.Add("QuotationList");
            DataColumn id = table.Columns.Add("id", typeof(int));
            // New rows get ids -1, -2, -3 and so on, so rows not yet saved are kept apart from
            // positive database ids.
            id.AutoIncrement = true;
            id.AutoIncrementSeed = -1;
            id.AutoIncrementStep = -1;
            table.Columns.Add("OrderNO", typeof(string));
            table.Columns.Add("Prd_itemNO", typeof(string));
            table.Columns.Add("Prd_Size", typeof(string));
            table.Columns.Add("PCSPIN", typeof(int));
            table.Columns.Add("Measure", typeof(double));
            table.Columns.Add("CTN", typeof(int));
            table.Columns.Add("PCS", typeof(int));
            // Price is stored as text, not as a number.
            table.Columns.Add("Price", typeof(string));
            table.Columns.Add("MeasureParam", typeof(double));
            table.Columns.Add("CTNParam", typeof(double));
            table.Columns.Add("MomeyParam", typeof(double));
            table.Columns.Add("CreateDate", typeof(DateTime));
            // Making id the primary key means loading two rows with the same id would fail.
            table.PrimaryKey = new[] { id };
        }
    }
}
