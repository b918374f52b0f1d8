/*
 * Holds one slider entry: its ID, name, link and path strings.
 */
namespace Definitions
{
    public class MainSlider
    {
        public int ID { get; set; }
        public string Link { get; set; }
        public string Name { get; set; }
        public string Path { get; set; }
    }
}
