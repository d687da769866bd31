// Stand-in for DataDynamics ActiveReports 3 (ActiveReports3.dll), namespace DataDynamics.ActiveReports.Toc: the document's
// bookmarks (table of contents): a label and the number of the page it points at.
using System.Collections;

namespace DataDynamics.ActiveReports.Toc
{
    public class Bookmark
    {
        public Bookmark(string label, int pageNumber) { Label = label; PageNumber = pageNumber; }
        public string Label { get; set; }
        public int PageNumber { get; set; }
    }

    public class BookmarksCollection : CollectionBase
    {
        public Bookmark this[int index] => (Bookmark)List[index];
        public int Add(Bookmark bookmark) { return List.Add(bookmark); }
    }
}
