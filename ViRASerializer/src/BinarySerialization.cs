/*
 * Writes any object graph to a file with BinaryFormatter and reads a file back as a causeInfo.
 * Reading installs a nested binder, so only causeInfo and Bitmap type names resolve. The static
 * formatter and stream fields are reassigned on every call and are shared by all callers.
 */
using System;
using System.Runtime.Serialization.Formatters.Binary;
using System.IO;
using System.Runtime.Serialization;
using System.Runtime.Serialization.Formatters;
using System.Drawing;

namespace ViRA_Serializer
{
    public class BinarySerialization
    {
        private static BinaryFormatter formatter;
        private static FileStream stream;

        public static void SerializeObject(object obj, string filePath)
        {
            // FileMode.Create overwrites an existing file at filePath.
            using (stream = new FileStream(filePath, FileMode.Create))
            {
                formatter = new BinaryFormatter();
                formatter.Serialize(stream, obj);
            }
        }

        public static causeInfo DeserializeObject(string filePath)
        {
            // FileMode.Open throws if the file does not exist.
            using (stream = new FileStream(filePath, FileMode.Open))
            {
                formatter = new BinaryFormatter();
                // The binder must be set before Deserialize, so that every type name read from the
                // stream passes through BindToType.
                formatter.Binder = new CauseInfoBinder();
                // If the root object is a Bitmap, the binder accepts it but this cast throws
                // InvalidCastException.
                return (causeInfo)formatter.Deserialize(stream);
            }
        }

        private sealed class CauseInfoBinder : SerializationBinder
        {
            public override Type BindToType(string assemblyName, string typeName)
            {
                // Only the full type name is compared, and assemblyName is ignored.
                if (typeName == typeof(causeInfo).FullName)
                {
                    return typeof(causeInfo);
                }
                if (typeName == typeof(Bitmap).FullName)
                {
                    return typeof(Bitmap);
                }
                // Any other type name in the stream aborts deserialization.
                throw new SerializationException("Unerwarteter Typ: " + typeName);
            }
        }
    }
}
