/*
 * Pairs a message text with its type, which is either Required or Email.
 */
namespace Definitions
{
    public class WarningMessage
    {
        public string Message { get; set; }
        public MessageTypeEnum MessageType { get; set; }
    }

    public enum MessageTypeEnum
    {
        Required, Email
    }
}
