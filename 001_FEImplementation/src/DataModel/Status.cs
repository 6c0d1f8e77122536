/*
 * Pairs a status code with a text describing an error.
 */
namespace FEImplementation.DataModel
{
    public class Status
    {
        public string Code { get; set; }
        public string ErrorDescription { get; set; }
    }

}
