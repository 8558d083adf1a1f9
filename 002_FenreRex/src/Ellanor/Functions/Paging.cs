/*
 * Holds one page of query results with its paging numbers. The constructor forces the page number
 * and page size into usable ranges, then derives the page count from the total item count.
 */
using System.Data;

namespace Ellanor.Functions
{
    /// <summary>
    ///     分页信息
    /// </summary>
    public class Paging
    {
        protected int _page;
        protected int _pagesize;
        protected int _itemCount;
        protected DataTable _list;
        protected int defaultPagesize = 10;

        /// <summary>
        /// A page below 1 becomes 1, and a size below 1 becomes 10. A page past the last page is
        /// pulled back to the last one, except when there are no items.
        /// </summary>
        public Paging(int page, int pagesize, int itemCount, DataTable list)
        {
            if (page < 1) page = 1;
            if (pagesize < 1) pagesize = defaultPagesize;
            _page = page;
            _pagesize = pagesize;
            _itemCount = itemCount;
            _list = list;
            if (_page > PageCount && PageCount > 0) _page = PageCount;
        }

        public DataTable List
        {
            get { return _list; }
            set { _list = value; }
        }

        public int Pagesize
        {
            get { return _pagesize; }
            set { _pagesize = value; }
        }

        public int ItemCount
        {
            get { return _itemCount; }
            set { _itemCount = value; }
        }

        public int page
        {
            get { return _page; }
        }

        public int PageCount
        {
            // Rounds up: 25 items at 10 per page gives (25 + 9) / 10 = 3 pages.
            get { return (_itemCount + _pagesize - 1) / _pagesize; }
        }
    }
}
