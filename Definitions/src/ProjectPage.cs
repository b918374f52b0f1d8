/*
 * Describes one project with its category and image; its dates and construction area are plain
 * strings, so nothing here enforces a format.
 */
namespace Definitions
{
	public class ProjectPage
    {
        public int CategoryID { get; set; }
        public string Description { get; set; }
        public string EndDate { get; set; }
        public int ID { get; set; }
        public string ImagePath { get; set; }
        public string Name { get; set; }
        public string StartDate { get; set; }
        public string TotalConsturctionArea { get; set; }
    }
}
