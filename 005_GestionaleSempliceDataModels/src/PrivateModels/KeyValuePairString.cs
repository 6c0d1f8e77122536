/*
 * String-keyed counterpart of KeyValuePairInt and its sibling holders.
 */
namespace GestionaleSempliceDataModels.PrivateModels
{
    public class KeyValuePairString
    {
        public string Key { get; set; }
        public string Value { get; set; }
    }
}
