/*
 * Small key/value holders that differ only in key type (decimal, long or int) and, in two of them,
 * a predefinito flag; RepoDataBase fills KeyValuePairInt.
 */
using System.Collections.Generic;

namespace GestionaleSempliceDataModels.PrivateModels
{
    public class KeyValuePairDecimal
    {
        public decimal Key { get; set; }
        public string Value { get; set; }
    }

    public class KeyValuePairDecimalPredefinito
    {
        public decimal Key { get; set; }
        public string Value { get; set; }
        public bool predefinito { get; set; }
    }

    public class KeyValuePairPredefinito
    {
        public long Key { get; set; }
        public string Value { get; set; }
        public bool predefinito { get; set; }
    }

    /// <summary>
    /// A non-generic class with a long key, unrelated to the generic KeyValuePair struct imported
    /// above.
    /// </summary>
    public class KeyValuePair
    {
        public long Key { get; set; }
        public string Value { get; set; }
    }

    public class KeyValuePairInt
    {
        public int Key { get; set; }
        public string Value { get; set; }
    }
}
