/*
 * Describes one image by its source, title, description and embed string, tied to a product
 * through ProductID.
 */
namespace Definitions
{
    public class ImageInfo
    {
        public string Description { get; set; }
        public string Embed { get; set; }
        public int ID { get; set; }
        public string ImageSource { get; set; }
        public int ProductID { get; set; }
        public string Title { get; set; }
    }
}
