/*
 * Holds an email address paired with a text value, both plain strings.
 */
namespace Definitions
{
	public class Departman
    {
        public string Email { get; set; }
        public string Text { get; set; }
    }
}
