using System;
using System.IO;
using Infrastructure.Signing;

namespace Infrastructure.Signing.Example
{
    /// <summary>
    /// Example use of the signing library.
    ///   SignFile keys FOLDER
    ///     makes a server and a client key pair with KeyManager and saves the four keys in FOLDER.
    ///   SignFile sign SERVER_PRIVATE CLIENT_PUBLIC INPUT OUTPUT.dat
    ///     signs and encrypts INPUT into OUTPUT.dat with SignedDataWriter.
    /// </summary>
    public static class Program
    {
        public static int Main(string[] args)
        {
            if (args.Length == 2 && args[0] == "keys")
            {
                Directory.CreateDirectory(args[1]);
                var server = KeyManager.GenerateKey();
                var client = KeyManager.GenerateKey();
                server.SavePrivateKey(Path.Combine(args[1], "server_private.xml"));
                server.SavePublicKey(Path.Combine(args[1], "server_public.xml"));
                client.SavePrivateKey(Path.Combine(args[1], "client_private.xml"));
                client.SavePublicKey(Path.Combine(args[1], "client_public.xml"));
                return 0;
            }

            if (args.Length == 5 && args[0] == "sign")
            {
                var writer = new SignedDataWriter(File.ReadAllText(args[1]), File.ReadAllText(args[2]));
                writer.WriteData(args[4], File.ReadAllBytes(args[3]));
                return 0;
            }

            Console.Error.WriteLine("usage: SignFile keys FOLDER | SignFile sign SERVER_PRIVATE CLIENT_PUBLIC INPUT OUTPUT.dat");
            return 2;
        }
    }
}
