/*
 * Quotation entry and quotation search. Quotefrm edits one quote: the header fields in text boxes
 * and the lines in a grid bound to QuoteDataSet. New and Open reset or load both parts, Save
 * writes the header and lines and then reloads, and Print builds a report parameter from the
 * current header. QuetoList searches headers by date range, order number and customer, and
 * double-clicking a row opens that order in a new Quotefrm under the same MDI parent.
 */
using System;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using FenreRex.Function;
using FenreRex.Model;
using FenreRex.ReportDataSet;

namespace FenreRex.Quotation
{
    /// <summary>
    /// 报价录入：报价单表头（单号、客户、ATTN、TEL、FAX、价格条款、币种、货柜、付款）和明细，
    /// 一起保存；打印当前报价单。
    /// </summary>
    public class Quotefrm : Form
    {
        /// <summary>
        /// Header access. It also supplies new order numbers.
        /// </summary>
        readonly DAL.QuotationNo quotations = new DAL.QuotationNo();
        /// <summary>
        /// Reads and writes the line rows held in data.
        /// </summary>
        readonly QuoteAccess lines = new QuoteAccess();
        readonly QuoteDataSet data = new QuoteDataSet();
        readonly TextBox orderNo = new TextBox(), attn = new TextBox(), tel = new TextBox(), fax = new TextBox(), fm = new TextBox(),
            quoteDate = new TextBox(), priceTerm = new TextBox { Text = "FOB" }, moneyType = new TextBox { Text = "USD" }, payment = new TextBox { Text = "0" };
        readonly ComboBox customer = new ComboBox(), container = new ComboBox { DropDownStyle = ComboBoxStyle.DropDownList };
        readonly DataGridView grid = new DataGridView { Dock = DockStyle.Fill };
        /// <summary>
        /// The header row's database id, or 0 for a quote that has not been loaded.
        /// </summary>
        int id;

        public Quotefrm() : this(null) { }

        /// <param name="order">打开已有的报价单；null 为新报价单</param>
        public Quotefrm(string order)
        {
            Name = "Quotefrm";
            Text = "报价录入";
            ClientSize = new System.Drawing.Size(820, 520);
            var head = new TableLayoutPanel { Dock = DockStyle.Top, Height = 130, ColumnCount = 6 };
            // Each title is followed by its control, filling the six-column header table from left
            // to right.
            foreach (var (title, box) in new (string, Control)[] {
                ("单号", orderNo), ("客户", customer), ("ATTN", attn), ("TEL", tel), ("FAX", fax), ("FM", fm),
                ("报价日期", quoteDate), ("价格条款", priceTerm), ("币种", moneyType), ("货柜", container), ("付款", payment) })
            {
                head.Controls.Add(new Label { Text = title, AutoSize = true, Anchor = AnchorStyles.Left });
                box.Dock = DockStyle.Fill;
                head.Controls.Add(box);
            }
            var buttons = new FlowLayoutPanel { Dock = DockStyle.Bottom, Height = 36 };
            // Every button runs its action through the handler below, so an exception thrown by
            // Save, Print or New is shown as a message.
            foreach (var (text, action) in new (string, Action)[] { ("保存", Save), ("打印", Print), ("新报价单", New) })
            {
                var b = new Button { Text = text };
                b.Click += (s, e) =>
                {
                    try { action(); }
                    catch (Exception err) { MessageBox.Show(err.Message + (err.InnerException != null ? "\n" + err.InnerException.Message : ""), "提示"); }
                };
                buttons.Controls.Add(b);
            }
            // The Fill grid is added first and the Top and Bottom panels after it. Docking then
            // gives the panels their space first, and the grid takes what remains.
            Controls.Add(grid);
            Controls.Add(head);
            Controls.Add(buttons);
            grid.DataSource = data.Tables["QuotationList"];
            Load += (s, e) =>
            {
                // The container box is a drop-down list, so only the names loaded here can be
                // chosen.
                foreach (DataRow r in new BLL.Container().GetList().Rows) container.Items.Add(r["ContainerName"].ToString());
                // The customer list is fetched as a single page of up to 1000000 rows.
                foreach (DataRow r in DAL.Customer.GetList(1, 1000000, "", "").List.Rows) customer.Items.Add(r["CompanyName"].ToString());
                // These columns are filled by Save or by the database rather than typed in, so
                // they are hidden.
                foreach (string hidden in new[] { "id", "OrderNO", "CreateDate" }) grid.Columns[hidden].Visible = false;
                // order is the constructor argument: null starts a new quote, otherwise that order
                // is loaded.
                if (order == null) New(); else Open(order);
            };
        }

        void New()
        {
            // Price term, currency, container and payment are not reset, so they keep their
            // previous values.
            id = 0;
            foreach (TextBox t in new[] { attn, tel, fax, fm }) t.Clear();
            customer.Text = "";
            quoteDate.Text = DateTime.Today.ToString("yyyy-MM-dd");
            // The new number is the first cell of the first row that GetOrderNo returns.
            orderNo.Text = quotations.GetOrderNo().Rows[0][0].ToString();
            data.Tables["QuotationList"].Clear();
        }

        void Open(string order)
        {
            DataTable head = quotations.GetList(order);
            // An order number with no header row falls back to a blank new quote.
            if (head.Rows.Count == 0) { New(); return; }
            DataRow r = head.Rows[0];
            id = (int)r["id"];
            orderNo.Text = r["OrderNO"].ToString(); customer.Text = r["Customer"].ToString(); attn.Text = r["ATTN"].ToString();
            tel.Text = r["TEL"].ToString(); fax.Text = r["FAX"].ToString(); fm.Text = r["FM"].ToString(); quoteDate.Text = r["QuoteDate"].ToString();
            priceTerm.Text = r["PriceTerm"].ToString(); moneyType.Text = r["MoneyType"].ToString(); container.Text = r["Container"].ToString();
            // A null payment is shown as 0.00; 12.5 is shown as "12.50".
            payment.Text = Convert.ToDecimal(r["Payment"] == DBNull.Value ? 0m : r["Payment"]).ToString("0.00");
            data.Tables["QuotationList"].Clear();
            lines.FillQuotationListWithSqlHelper(data, order);
            // Rows loaded from the database are marked Unchanged, so they count as edits only if
            // the user changes them.
            data.AcceptChanges();
        }

        Model.QuotationNo Header()
        {
            // An empty payment counts as 0. Text that is not a number makes decimal.Parse throw,
            // which the button handler reports.
            return new Model.QuotationNo
            {
                id = id, OrderNO = orderNo.Text.Trim(), Customer = customer.Text.Trim(), ATTN = attn.Text.Trim(), TEL = tel.Text.Trim(), FAX = fax.Text.Trim(),
                FM = fm.Text.Trim(), QuoteDate = quoteDate.Text.Trim(), PriceTerm = priceTerm.Text.Trim(), MoneyType = moneyType.Text.Trim(),
                Container = container.Text, CreateDate = DateTime.Now, Payment = decimal.Parse(payment.Text.Trim() == "" ? "0" : payment.Text.Trim()),
            };
        }

        /// <summary>表头（新单号增加，已有的修改）和明细一起保存；单号不能为空。</summary>
        public void Save()
        {
            // Commits any cell still being edited so that it is included in the save.
            grid.EndEdit();
            Model.QuotationNo header = Header();
            if (header.OrderNO == "") throw new Exception("单号不能为空");
            if (quotations.Exists(header.OrderNO))
            {
                if (quotations.Add(header) == 0) throw new Exception("保存失败");
            }
            else
            {
                header.id = (int)quotations.GetList(header.OrderNO).Rows[0]["id"];
                quotations.Update(header);
            }
            // Deleted rows are left out because reading their fields would throw. They still
            // remain in the table for UpdateQuotationList.
            foreach (DataRow line in data.Tables["QuotationList"].Rows.Cast<DataRow>().Where(l => l.RowState != DataRowState.Deleted))
            {
                // Every line is stamped with the header's order number, including lines added
                // before the number was edited.
                if (line["OrderNO"].ToString() != header.OrderNO) line["OrderNO"] = header.OrderNO;
                if (line["CreateDate"] == DBNull.Value) line["CreateDate"] = DateTime.Now;
            }
            lines.UpdateQuotationList(data);
            // Reloading replaces the grid with what is now stored, under the saved order number.
            Open(header.OrderNO);
            MessageBox.Show("已保存", "提示");
        }

        void Print()
        {
            // Printing uses the values currently in the form, not what is stored.
            Model.QuotationNo h = Header();
            var model = new RPTQuoteParam
            {
                id = h.id, OrderNO = h.OrderNO, Customer = h.Customer, ATTN = h.ATTN, TEL = h.TEL, FAX = h.FAX, FM = h.FM, QuoteDate = h.QuoteDate,
                PriceTerm = h.PriceTerm, MoneyType = h.MoneyType, Container = h.Container, CreateDate = h.CreateDate, Payment = h.Payment,
            };
            new QuotePrint(h.OrderNO, model) { MdiParent = MdiParent }.Show();
        }
    }

    /// <summary>报价表记录查询：按日期、单号、客户查找，双击打开报价单。</summary>
    public class QuetoList : Form
    {
        /// <summary>
        /// The default search range runs from one month back to today.
        /// </summary>
        readonly DateTimePicker from = new DateTimePicker { Value = DateTime.Today.AddMonths(-1), Width = 110, Format = DateTimePickerFormat.Short },
            to = new DateTimePicker { Width = 110, Format = DateTimePickerFormat.Short };
        readonly TextBox orderNo = new TextBox { Width = 120 }, customer = new TextBox { Width = 120 };
        readonly DataGridView grid = new DataGridView { Dock = DockStyle.Fill, ReadOnly = true, AllowUserToAddRows = false, SelectionMode = DataGridViewSelectionMode.FullRowSelect };

        public QuetoList()
        {
            Name = "QuetoList";
            Text = "报价表记录查询";
            ClientSize = new System.Drawing.Size(760, 440);
            var bar = new FlowLayoutPanel { Dock = DockStyle.Top, Height = 34 };
            var search = new Button { Text = "查询" };
            foreach (Control c in new Control[] { new Label { Text = "日期", AutoSize = true }, from, new Label { Text = "至", AutoSize = true }, to,
                new Label { Text = "单号", AutoSize = true }, orderNo, new Label { Text = "客户", AutoSize = true }, customer, search })
                bar.Controls.Add(c);
            Controls.Add(grid);
            Controls.Add(bar);
            search.Click += (s, e) => Search();
            grid.DoubleClick += (s, e) =>
            {
                // The order number from the row opens a separate editor as an MDI sibling.
                if (grid.CurrentRow != null) new Quotefrm(grid.CurrentRow.Cells["OrderNO"].Value.ToString()) { MdiParent = MdiParent }.Show();
            };
            Load += (s, e) => Search();
        }

        public void Search()
        {
            // The range runs from 00:00:00 on the start day to 23:59:59 on the end day. The end
            // day plus one day, minus one second, makes the last day fully included.
            grid.DataSource = new DAL.QuotationNo().GetAllList(from.Value.Date.ToString("yyyy-MM-dd HH:mm:ss"),
                to.Value.Date.AddDays(1).AddSeconds(-1).ToString("yyyy-MM-dd HH:mm:ss"), orderNo.Text.Trim(), customer.Text.Trim());
        }
    }
}
