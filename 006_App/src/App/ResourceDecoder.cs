/*
 * Turns an embedded resource stream into raw bytes. The first byte holds flags: bit 1 asks for DES
 * decryption with an 8-byte IV and an 8-byte key read next from the stream, and bit 2 asks for
 * Deflate decompression of whatever the previous step produced. Both steps write into static
 * MemoryStreams that are reused across calls, so the whole method runs under one lock. When no
 * step stores a result, the rest of the stream is returned as stored.
 */
using System;
using PrisaRo;
using System.Reflection;
using System.Data.SqlClient;

namespace App
{
    internal class ResourceDecoder
    {
        private static System.IO.MemoryStream decryptionBuffer;
        private static System.IO.MemoryStream decompressionBuffer;
        private static object syncRoot;
        private static int decryptionBufferSize;
        private static int decompressionBufferSize;
        /// <summary>
        /// The int.MaxValue size acts as a marker meaning the decryption buffer is sized from the
        /// length of the first stream it sees; the decompression buffer starts with a capacity of
        /// 217088 bytes and grows as MemoryStream needs.
        /// </summary>
        static ResourceDecoder() { decryptionBufferSize = int.MaxValue; decompressionBufferSize = 1024 * 212; decryptionBuffer = null; decompressionBuffer = null; syncRoot = new object(); }
        internal static byte[] DecodeResource(System.IO.Stream resourceStream)
        {
            // Each call rewinds and overwrites the shared buffers, so the lock keeps calls from
            // interleaving, and ToArray copies the result out before the lock is released.
            lock (syncRoot)
            {
                System.IO.Stream source = resourceStream;
                System.IO.MemoryStream result = null;
                byte flags = (byte)resourceStream.ReadByte();
                if ((flags & 1) == 1)
                {
                    System.Security.Cryptography.DESCryptoServiceProvider des = new System.Security.Cryptography.DESCryptoServiceProvider();
                    var iv = new byte[8];
                    resourceStream.Read(iv, 0, 8);
                    des.IV = iv;
                    var key = new byte[8];
                    resourceStream.Read(key, 0, 8);
                    // If every stored key byte is zero, the assembly's public key token is used as
                    // the key instead.
                    var keyIsEmpty = true;
                    foreach (var keyByte in key)
                        if (keyByte != 0)
                        {
                            keyIsEmpty = false;
                            break;
                        }
                    if (keyIsEmpty)
                        key = System.Reflection.Assembly.GetExecutingAssembly().GetName().GetPublicKeyToken();
                    des.Key = key;
                    if (decryptionBuffer == null)
                        if (decryptionBufferSize == int.MaxValue)
                            decryptionBuffer = new System.IO.MemoryStream((int)resourceStream.Length);
                        else
                            decryptionBuffer = new System.IO.MemoryStream(decryptionBufferSize);
                    // The position is reset so that each call writes from the start of the reused
                    // buffer.
                    decryptionBuffer.Position = 0;
                    var decryptor = des.CreateDecryptor();
                    var inputBlockSize = decryptor.InputBlockSize;
                    var outputBlock = new byte[decryptor.OutputBlockSize];
                    var inputBlock = new byte[decryptor.InputBlockSize];
                    var position = (int)resourceStream.Position;
                    // Whole blocks go through TransformBlock while more than one block remains,
                    // and the last block always goes to TransformFinalBlock. With the 17-byte
                    // header and a 57-byte stream, the loop reads blocks at 17, 25, 33 and 41,
                    // stops at 49 because 57 < 57 fails, and the final 8 bytes are decrypted
                    // there.
                    while (position + inputBlockSize < resourceStream.Length)
                    {
                        resourceStream.Read(inputBlock, 0, inputBlockSize);
                        var written = decryptor.TransformBlock(inputBlock, 0, inputBlockSize, outputBlock, 0);
                        decryptionBuffer.Write(outputBlock, 0, written);
                        position += inputBlockSize;
                    }
                    resourceStream.Read(inputBlock, 0, (int)(resourceStream.Length - position));
                    var finalBlock = decryptor.TransformFinalBlock(inputBlock, 0, (int)(resourceStream.Length - position));
                    decryptionBuffer.Write(finalBlock, 0, finalBlock.Length);
                    // The decrypted buffer becomes both the input for decompression and the result
                    // if decompression is not requested.
                    source = decryptionBuffer;
                    source.Position = 0;
                    result = decryptionBuffer;
                }

                // Decompression reads from source, which is either the decrypted buffer or, when
                // bit 1 is clear, the resource stream itself, positioned just after the flag byte.
                if ((flags & 2) == 2)
                    try
                    {
                        if (decompressionBuffer == null)
                            if (decompressionBufferSize == int.MinValue)
                                decompressionBuffer = new System.IO.MemoryStream((int)source.Length * 2);
                            else
                                decompressionBuffer = new System.IO.MemoryStream(decompressionBufferSize);
                        decompressionBuffer.Position = 0;
                        var deflateStream = new System.IO.Compression.DeflateStream(source, System.IO.Compression.CompressionMode.Decompress);
                        var chunkSize = 1000;
                        var chunk = new byte[chunkSize];
                        int bytesRead;
                        do
                        {
                            bytesRead = deflateStream.Read(chunk, 0, chunkSize);
                            if (bytesRead > 0)
                                decompressionBuffer.Write(chunk, 0, bytesRead);
                        } while (bytesRead >= chunkSize);
                        result = decompressionBuffer;
                    }
                    catch (Exception)
                    {
                    }
                if (result != null)
                    return result.ToArray();
                // When neither flag produced a result, the bytes after the flag byte are copied
                // out unchanged.
                var remaining =
                    new byte[resourceStream.Length - resourceStream.Position];
                resourceStream.Read(remaining, 0,
                        remaining.Length);
                return remaining;
            }
        }
    }
}
