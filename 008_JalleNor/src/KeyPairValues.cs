/*
 * Generic pair with a key of any type and a string value.
 */
namespace JalleNor
{
    public class KeyPairValues<T>
    {
        public T Key { get; set; }
        public string Value { get; set; }
    }
}
