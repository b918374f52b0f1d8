/*
 * Holds one page record: its ID, title, link and content text.
 */
namespace Definitions
{
    public class PageInfo
    {
        public string Content { get; set; }
        public string Link { get; set; }
        public int PageID { get; set; }
        public string Title { get; set; }
    }
}
