/*
 * Converts value-type structs to and from bytes. The Marshal-based methods use the struct's
 * unmanaged layout, sized by Marshal.SizeOf. DeepCopy and ToByteArray use BinaryFormatter, whose
 * output includes type metadata and does not match that layout. The two file readers pull exactly
 * SizeOf(T)-sized blocks from a FileStream; readOneFromFile then decodes its block through
 * FromByteArray.
 */
using System;
using System.Linq;
using System.IO;
using System.Runtime.InteropServices;
using System.Runtime.Serialization.Formatters.Binary;

namespace DllCsharpDemo
{
    public static class StructureExtensions
    {
        /// <summary>
        /// 深拷贝
        /// </summary>
        /// <typeparam name="T">需深拷贝的类型</typeparam>
        /// <param name="obj">需深拷贝的对象</param>
        /// <returns>拷贝后的对象</returns>
        public static T DeepCopy<T>(this T obj) where T : struct
        {
            // Serializing and deserializing through a memory stream produces an independent copy;
            // T must be marked serializable or BinaryFormatter throws.
            BinaryFormatter formatter = new BinaryFormatter();
            using (MemoryStream stream = new MemoryStream())
            {
                formatter.Serialize(stream, obj);
                stream.Position = 0;
                T result = (T)formatter.Deserialize(stream);
                return result;
            }
        }

        ///<summary>
        /// 将结构体转换成byte[]数组
        /// </summary>
        /// <param name="obj">需转换的结构体对象</param>
        public static byte[] StructureToByteArray<T>(this T obj) where T : struct
        {
            // The size comes from the marshalled layout, which can differ from the managed size of
            // the struct.
            int rawsize = Marshal.SizeOf(typeof(T));
            byte[] rawdatas = new byte[rawsize];

            IntPtr buffer = Marshal.AllocHGlobal(rawsize);
            Marshal.StructureToPtr(obj, buffer, false);
            Marshal.Copy(buffer, rawdatas, 0, rawsize);
            Marshal.FreeHGlobal(buffer);

            return rawdatas;
        }

        /// <summary>  
        /// 将byte[]转换成任意结构体类型  
        /// </summary>  
        /// <param name="bytes">待转换的byte[]</param>  
        public static T ByteArrayToStructure<T>(this byte[] bytes) where T : struct
        {
            IntPtr structPtr = IntPtr.Zero;
            try
            {
                int rawsize = Marshal.SizeOf(typeof(T));
                structPtr = Marshal.AllocHGlobal(rawsize);
                // bytes must hold at least rawsize bytes; extra bytes are ignored, and a shorter
                // array makes Marshal.Copy throw before any struct is built.
                Marshal.Copy(bytes, 0, structPtr, rawsize);
                object obj = Marshal.PtrToStructure(structPtr, typeof(T));
                return (T)obj;
            }
            finally
            {
                // The finally block frees the unmanaged buffer even when the copy or conversion
                // throws.
                if (structPtr != IntPtr.Zero)
                {
                    Marshal.FreeHGlobal(structPtr);
                }
            }
        }


        /// <summary>
        /// 将结构体对象转换成byte[]
        /// </summary>
        public static byte[] ToByteArray<T>(this T structure) where T : struct
        {
            // The resulting bytes are a BinaryFormatter stream, not the raw layout, so they cannot
            // be read back with FromByteArray or ByteArrayToStructure.
            using (MemoryStream stream = new MemoryStream())
            {
                BinaryFormatter formatter = new BinaryFormatter();
                formatter.Serialize(stream, structure);
                stream.Flush();
                stream.Seek(0, SeekOrigin.Begin);
                return stream.ToArray();
            }
        }

        /// <summary>
        /// Same steps as ByteArrayToStructure: copy SizeOf(T) bytes into unmanaged memory, then
        /// marshal them into T.
        /// </summary>
        public static T FromByteArray<T>(this byte[] bytes) where T : struct
        {
            IntPtr structPtr = IntPtr.Zero;
            try
            {
                int rawsize = Marshal.SizeOf(typeof(T));
                structPtr = Marshal.AllocHGlobal(rawsize);
                Marshal.Copy(bytes, 0, structPtr, rawsize);
                object obj = Marshal.PtrToStructure(structPtr, typeof(T));
                return (T)obj;
            }
            finally
            {
                if (structPtr != IntPtr.Zero)
                {
                    Marshal.FreeHGlobal(structPtr);
                }
            }
        }
        public static T readOneFromFile<T>(this FileStream fp) where T : struct
        {
            byte[] rawdatas = new byte[Marshal.SizeOf(typeof(T))];
            int size = rawdatas.Length;

            int length = 0;
            // FileStream.Read may return fewer bytes than requested, so the loop continues until
            // the whole record is filled or the end of the file is reached.
            while (size > 0)
            {
                int readLength = fp.Read(rawdatas, length, size);

                //文件尾
                if (readLength == 0)
                {
                    // At end of file, any partially read record is dropped and an all-default T is
                    // returned, which looks the same as a record of zeros.
                    return default(T);
                }

                length += readLength;
                size -= readLength;
            }

            size = rawdatas.Length;
            return rawdatas.FromByteArray<T>();
        }

        public static byte[] readFromFile<T>(this FileStream fp, int countT) where T : struct
        {
            // Reads countT records at once; for example, an 8-byte T with countT 3 reads 24 bytes,
            // and countT 0 returns an empty array.
            byte[] rawdatas = new byte[countT * Marshal.SizeOf(typeof(T))];
            int size = rawdatas.Length;

            int length = 0;
            while (size > 0)
            {
                int readLength = fp.Read(rawdatas, length, size);

                //文件尾
                if (readLength == 0)
                {
                    // If the file ends before every record is filled, null is returned and the
                    // bytes already read are lost.
                    return null;
                }

                length += readLength;
                size -= readLength;
            }

            return rawdatas;
        }
    }
}
