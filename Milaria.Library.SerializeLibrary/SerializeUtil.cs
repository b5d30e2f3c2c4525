/*
 * Turns objects into DataContractSerializer XML compressed with gzip, and turns such blobs back
 * into objects. SoapSerializeWithCompress serializes and then calls CompressBytes.
 * DeserializeWithCompress calls DecompressBytes and then reads the object back. The blob layout is
 * a 4-byte original length, written by BitConverter in machine byte order, followed by the gzip
 * stream. Each public method wraps any failure in a plain Exception and keeps the cause as the
 * inner exception.
 */
namespace Milaria.Library.SerializeLibrary
{
    using System;
    using System.IO;
    using System.Text;
    using System.Runtime.Serialization;
    using System.Security.Cryptography;
    using System.IO.Compression;
    /// <summary>
    /// 오브젝트 연재화/압축 유틸리티 메쏘드 집합입니다.
    /// </summary>
    /// <threadsafety static="true" instance="false" />
    public static class SerializeUtil
    {
        public static byte[] SoapSerializeWithCompress(object objectToSerialize)
        {
            try
            {
                using (MemoryStream ms = new MemoryStream())
                {
                    // The contract comes from the runtime type rather than the declared one. The T
                    // used by DeserializeWithCompress must therefore match that type's root name
                    // and namespace.
                    DataContractSerializer serializer = new DataContractSerializer(objectToSerialize.GetType());
                    serializer.WriteObject(ms, objectToSerialize);
                    ms.Position = 0;

                    byte[] result = CompressBytes(ms.ToArray());

                    return result;
                }
            }
            catch (Exception ex)
            {
                throw new Exception("SOAP 시리얼라이즈(+압축) 작업중 예외가 발생했습니다. (" + ex.Message + ") [SoapSerializeWithCompress@SerializeLibrary.SerializeUtil]", ex);
            }
        }

        public static T DeserializeWithCompress<T>(byte[] compressedSoapBytes)
        {
            try
            {
                byte[] soapBytes = DecompressBytes(compressedSoapBytes);

                using (MemoryStream ms = new MemoryStream(soapBytes))
                {
                    DataContractSerializer deserializer = new DataContractSerializer(typeof(T));

                    // ReadObject returns object, so a contract that matches but has an
                    // incompatible T fails here with InvalidCastException. That exception is then
                    // wrapped below.
                    return (T)deserializer.ReadObject(ms);
                }
            }
            catch (Exception ex)
            {
                throw new Exception("SOAP 디시리얼라이즈(+압축해제) 작업중 예외가 발생했습니다. (" + ex.Message + ") [DeserializeWithCompress@SerializeLibrary.SerializeUtil]", ex);
            }
        }

        public static byte[] CompressBytes(byte[] src)
        {
            try
            {
                byte[] bReturn = src;

                using (MemoryStream tmpStream = new MemoryStream())
                {
                    // leaveOpen is true so that disposing the GZipStream flushes the final block
                    // and gzip footer, while tmpStream stays readable for copying.
                    using (GZipStream srcStream = new GZipStream(tmpStream, CompressionMode.Compress, true))
                    {
                        srcStream.Write(bReturn, 0, bReturn.Length);
                    }

                    tmpStream.Position = 0;

                    var buffer = new byte[tmpStream.Length];
                    tmpStream.Read(buffer, 0, buffer.Length);

                    byte[] compmemorystream = new byte[buffer.Length + 4];

                    Buffer.BlockCopy(buffer, 0, compmemorystream, 4, buffer.Length);
                    // This writes the header with the uncompressed length. For a 1000-byte input,
                    // bytes 0 to 3 hold 1000 and the gzip data starts at offset 4.
                    Buffer.BlockCopy(BitConverter.GetBytes(bReturn.Length), 0, compmemorystream, 0, 4);

                    return compmemorystream;
                }
            }
            catch (Exception ex)
            {
                throw new Exception(@"Bytes 압축 중 [CompressBytes@SerializeLibrary.SerializeUtil]", ex);
            }
        }

        public static byte[] DecompressBytes(byte[] src)
        {
            try
            {
                byte[] vReturn = src;
                using (MemoryStream m = new MemoryStream())
                {
                    // If src is shorter than 4 bytes, BitConverter throws here, and the catch
                    // below wraps that exception.
                    int itSize = BitConverter.ToInt32(vReturn, 0);
                    if (itSize < 0)
                    {
                        throw new InvalidDataException("압축 헤더의 원본 크기가 올바르지 않습니다.");
                    }
                    m.Write(vReturn, 4, vReturn.Length - 4);

                    m.Position = 0;

                    using (MemoryStream decompStream = new MemoryStream())
                    {
                        using(GZipStream stream = new GZipStream(m, CompressionMode.Decompress))
                        {
                            byte[] chunk = new byte[81920];
                            int read;
                            // Each read is capped at the bytes still missing, so output never
                            // exceeds itSize. For example, with itSize 100000, the reads ask for
                            // at most 81920 and then 18080. A header of 0 gives an empty result,
                            // and a truncated stream gives fewer bytes.
                            while (decompStream.Length < itSize && (read = stream.Read(chunk, 0, (int)Math.Min(chunk.Length, itSize - decompStream.Length))) > 0)
                            {
                                decompStream.Write(chunk, 0, read);
                            }
                        }

                        return decompStream.ToArray();
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception(@"Bytes 압축 해제 중 [DecompressBytes@SerializeLibrary.SerializeUtil]", ex);
            }
        }
    }//SerializeUtil
}//namespace
