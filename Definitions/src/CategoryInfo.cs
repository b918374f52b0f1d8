/*
 * Holds one category record: its image, link, display order, name and the ID of its parent
 * category.
 */
namespace Definitions
{
	public class CategoryInfo
    {
        public int CategoryID { get; set; }
        public string ImagePath { get; set; }
        public int ItemOrder { get; set; }
        public string Link { get; set; }
        public string Name { get; set; }
        public int ParentCategory { get; set; }
    }
}
