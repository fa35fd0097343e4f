namespace MessagingApp.Classes
{
    /// <summary>
    /// One send as kept in the history file: when, what text and attachment, and who got it.
    /// </summary>
    public class clsMessageHistory
    {
        public DateTime Date { get; set; }
        public string Message { get; set; }
        public string Attachments { get; set; }
        public List<clsCustomerHistory> Customers { get; set; }
    }
}
