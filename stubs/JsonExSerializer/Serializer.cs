// Stand-in for JsonExSerializer (not to be had here): Serializer(Type) with Serialize and Deserialize on text
// readers and writers, as the program calls them, handing the JSON work on to Newtonsoft.Json. Public fields and
// properties are written and read by name.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;

namespace JsonExSerializer
{
    public class Serializer
    {
        readonly Type type;
        readonly JsonSerializer json = JsonSerializer.Create(new JsonSerializerSettings { Formatting = Formatting.Indented });

        public Serializer(Type type) { this.type = type; }

        public void Serialize(object o, TextWriter writer) => json.Serialize(writer, o, type);

        /// <summary>A file that holds an array where one object of the type is expected reads as a List of that type.</summary>
        public object Deserialize(TextReader reader)
        {
            JToken token = JToken.ReadFrom(new JsonTextReader(reader));
            Type target = token.Type == JTokenType.Array && !typeof(IEnumerable).IsAssignableFrom(type) ? typeof(List<>).MakeGenericType(type) : type;
            return token.ToObject(target, json);
        }
    }
}
