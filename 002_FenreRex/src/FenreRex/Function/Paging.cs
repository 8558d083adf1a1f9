/*
 * Holds an empty DataTable named Products together with a page size and item count, all exposed
 * through plain get/set properties.
 */
using System.Collections.Generic;
using System.Data;

namespace FenreRex.Function
{
    class Paging
    {
        protected int _pagesize;
        protected int _itemCount;
        protected int defaultPagesize = 10;
        protected DataTable _list;

        /// <summary>
        /// Only the table is set here; Pagesize and ItemCount stay 0 until assigned.
        /// </summary>
        public Paging()
        {
            List = new DataTable();
            this.List.TableName = "Products";
        }
        public DataTable List { get { return _list; } set { _list = value; } }
        public int Pagesize { get { return _pagesize; } set { _pagesize = value; } }
        public int ItemCount { get { return _itemCount; } set { _itemCount = value; } }
    }
}
