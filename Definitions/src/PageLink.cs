/*
 * Holds a page's ID with its link and title, each also kept in Ar and En variants.
 */
namespace Definitions
{
	public class PageLink
    {
        public string Link { get; set; }
        public string LinkAr { get; set; }
        public string LinkEn { get; set; }
        public int PageID { get; set; }
        public string Title { get; set; }
        public string TitleAr { get; set; }
        public string TitleEn { get; set; }
    }
}
