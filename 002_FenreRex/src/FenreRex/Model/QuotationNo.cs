/*
 * Mutable holder for one quotation's header: thirteen private fields, each exposed by a plain
 * get/set property with no checks or conversion.
 */
using System;

namespace FenreRex.Model
{
    /// <summary>
    /// Internal to the assembly; RPTQuoteParam carries the same properties with public access.
    /// </summary>
    class QuotationNo
    {
        private int _id;
        /// <summary>
        /// String fields start null, so a property that is never assigned returns null rather than
        /// an empty string.
        /// </summary>
        private string _orderno;
        private string _customer;
        private string _attn;
        private string _tel;
        private string _fax;
        private string _fm;
        /// <summary>
        /// Kept as text, unlike _createdate, so its format is whatever the caller stores.
        /// </summary>
        private string _quotedate;
        private string _priceterm;
        private string _moneytype;
        private string _container;
        /// <summary>
        /// Until it is set, this reads back DateTime.MinValue, the default for DateTime.
        /// </summary>
        private DateTime _createdate;
        /// <summary>
        /// Decimal keeps money amounts exact; an unset value reads as 0.
        /// </summary>
        private decimal _payment;
        public QuotationNo()
        { }
        /// <summary>
        /// Lower-case name, unlike the other properties; it is an int, so it reads 0 until set.
        /// </summary>
        public int id
        {
            set { _id = value; }
            get { return _id; }
        }
        public string OrderNO
        {
            set { _orderno = value; }
            get { return _orderno; }
        }
        public string Customer
        {
            set { _customer = value; }
            get { return _customer; }
        }
        public string ATTN
        {
            set { _attn = value; }
            get { return _attn; }
        }
        public string TEL
        {
            set { _tel = value; }
            get { return _tel; }
        }
        public string FAX
        {
            set { _fax = value; }
            get { return _fax; }
        }
        public string FM
        {
            set { _fm = value; }
            get { return _fm; }
        }
        public string QuoteDate
        {
            set { _quotedate = value; }
            get { return _quotedate; }
        }
        public string PriceTerm
        {
            set { _priceterm = value; }
            get { return _priceterm; }
        }
        public string MoneyType
        {
            set { _moneytype = value; }
            get { return _moneytype; }
        }
        public string Container
        {
            set { _container = value; }
            get { return _container; }
        }
        public DateTime CreateDate
        {
            set { _createdate = value; }
            get { return _createdate; }
        }
        public decimal Payment
        {
            set { _payment = value; }
            get { return _payment; }
        }

    }
}
