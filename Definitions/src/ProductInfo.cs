/*
 * Holds a product's ID, category, content, file path and image list; the list stays null until a
 * caller assigns one.
 */
using System.Collections.Generic;

namespace Definitions
{
    public class ProductInfo
    {
        public int CategoryID { get; set; }
        public string Content { get; set; }
        public List<ImageInfo> ImageList { get; set; }
        public int ProductID { get; set; }
        public string FilePath { get; set; }
    }
}
