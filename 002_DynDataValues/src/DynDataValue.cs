/*
 * Stores string-keyed values of any type and round-trips them through JSON: reading Serialized
 * writes the entries out with Json.NET, and assigning it replaces them with the parsed ones.
 */
using Newtonsoft.Json;
using System;
using System.Collections.Generic;

namespace DynDataValues
{
    public class DynDataValue: Dictionary<string, object>
    {
        public void Add(Dictionary<string, object> dic)
        {
            foreach (KeyValuePair<string,object> kvp in dic)
            {
                // base.Add throws on a key already present, so merging stops at the first
                // duplicate.
                base.Add(kvp.Key, kvp.Value);
            }
        }
        /// <summary>
        /// Convert object into a json string to store and bring back the object
        /// </summary>
        /// <param name="value">json string</param>
        [JsonIgnore]
        public string Serialized
        {
            get
            {
                return JsonConvert.SerializeObject(this);
            }
            set
            {
                // Null or empty input leaves current entries untouched.
                if (string.IsNullOrEmpty(value))
                {
                    return;
                }
                // Parsing happens before Clear, so malformed JSON throws while old entries remain.
                Dictionary<string, object> temp = JsonConvert.DeserializeObject<Dictionary<string, object>>(value);
                Clear();
                Add(temp);
            }
        }
    }
}
