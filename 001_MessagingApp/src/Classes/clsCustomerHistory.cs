namespace MessagingApp.Classes
{
    /// <summary>
    /// One recipient of a send in the history file, with the status shown for it in dgvStatus.
    /// </summary>
    public class clsCustomerHistory
    {
        public string CustomerName { get; set; }
        public string MobileNum { get; set; }
        public string Status { get; set; }
    }
}
