/*
 * Has the same fields as ImageInfo except ProductID, so an instance names no owning product.
 */
namespace Definitions
{
	public class ProductImage
    {
        public string Description { get; set; }
        public string Embed { get; set; }
        public int ID { get; set; }
        public string ImageSource { get; set; }
        public string Title { get; set; }
    }
}
