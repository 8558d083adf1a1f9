/*
 * Public mutable bag of quotation header values: thirteen fields, each behind a get/set property
 * that only stores and returns the value.
 */
using System;

namespace FenreRex.Model
{
    /// <summary>
    /// Same members, types and defaults as QuotationNo in FenreRex.Model, but public; moving data
    /// between the two means copying each property.
    /// </summary>
    public class RPTQuoteParam
    {
        private int _id;
        private string _orderno;
        private string _customer;
        private string _attn;
        private string _tel;
        private string _fax;
        private string _fm;
        /// <summary>
        /// QuoteDate is free text while CreateDate is a DateTime; when nothing is set, they read
        /// null and DateTime.MinValue.
        /// </summary>
        private string _quotedate;
        private string _priceterm;
        private string _moneytype;
        private string _container;
        private DateTime _createdate;
        /// <summary>
        /// Payment is a decimal and reads 0 until set.
        /// </summary>
        private decimal _payment;
        public RPTQuoteParam()
        { }
        public int id
        {
            set { _id = value; }
            get { return _id; }
        }
        /// <summary>
        /// Unset strings such as OrderNO come back null, so any consumer that concatenates or
        /// prints them must allow for that.
        /// </summary>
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
