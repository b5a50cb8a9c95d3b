// Stand-in for the update server (not the vendor's server): a small TCP server on 127.0.0.1 that
// speaks the updater protocol of 001_TALBENEX/src/defProtocol.vb, clsPacket.vb, clsStateObject.vb
// and 002_R2/src/clsUpdate.vb, and serves the files of one folder and their versions.
// Usage: mono UpdateServer.exe <folder> <port>
// On start it points this machine's clients at itself: HKLM\SOFTWARE\MansangR2 UpdateServer =
// "127.0.0.1:<port>", the setting the updater reads. The account check (CHKANO) is a licence
// check: it is always refused ("불가").
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;

class Program
{
    const int Chunk = 1024 * 1024;
    // Request command byte -> length of the body that follows it (no length prefix on the wire).
    static readonly Dictionary<int, int> BodyLen = new Dictionary<int, int> {
        { 0x10, 96 }, { 0x12, 32 }, { 0x20, 64 }, { 0x30, 320 }, { 0x40, 129 }, { 0x60, 385 }, { 0x70, 802 } };
    static string folder;

    static int Main(string[] args)
    {
        if (args.Length < 2) { Console.Error.WriteLine("usage: UpdateServer.exe <folder> <port>"); return 2; }
        folder = Path.GetFullPath(args[0]);
        int port = int.Parse(args[1]);
        var listener = new TcpListener(IPAddress.Loopback, port);
        listener.Start();
        using (var key = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(@"SOFTWARE\MansangR2"))
            key.SetValue("UpdateServer", "127.0.0.1:" + port);
        Console.WriteLine("update server stand-in: serving " + folder + " on 127.0.0.1:" + port);
        while (true)
        {
            var client = listener.AcceptTcpClient();
            new Thread(() => Serve(client)) { IsBackground = true }.Start();
        }
    }

    static void Serve(TcpClient client)
    {
        var files = new List<string>();
        int listIndex = 0;
        FileStream file = null;
        byte[] chunk = new byte[Chunk];
        int chunkLen = 0;
        try
        {
            using (client)
            using (var net = client.GetStream())
            {
                while (true)
                {
                    int cmd = net.ReadByte();
                    if (cmd < 0 || !BodyLen.ContainsKey(cmd)) break;
                    byte[] body = ReadAll(net, BodyLen[cmd]);
                    if (body == null) break;
                    Console.WriteLine("request 0x" + cmd.ToString("X2"));
                    var reply = new MemoryStream();
                    switch (cmd)
                    {
                        case 0x10: // RQLOGIN -> RSLOGIN: USERID, RESULT 1
                            reply.WriteByte(0x11); Text(reply, Field(body, 0, 16), 16); reply.WriteByte(1);
                            break;
                        case 0x12: // RQLOGOUT: no reply; the client closes.
                            continue;
                        case 0x20: // RQCANDOWN -> RSCANDOWN: PNAME, RESULT 1 when there is a file to download
                            reply.WriteByte(0x21); Text(reply, Field(body, 0, 32), 32);
                            reply.WriteByte((byte)(ListFiles().Count > 0 ? 1 : 0));
                            break;
                        case 0x30: // RQVERINFO -> RSVERINFO: PNAME, FNAME, VERSION of that file, RESULT, CONTENTS
                        {
                            string fname = Field(body, 32, 128);
                            string ver = ProductVersion(Find(fname));
                            reply.WriteByte(0x31); Text(reply, Field(body, 0, 32), 32); Text(reply, fname, 128);
                            Text(reply, ver, 32); reply.WriteByte((byte)(ver != "" ? 1 : 200)); Text(reply, "", 2048);
                            break;
                        }
                        case 0x40: // RQGETFLIST -> RSGETFLIST, one file a request: SUBCMD 1 start, 4 next, 2 again, 8 end
                        {
                            int sub = body[128];
                            if (sub == 8) continue;
                            if (sub == 1) { files = ListFiles(); listIndex = 0; }
                            if (sub == 4) listIndex++;
                            bool ok = listIndex < files.Count;
                            string name = ok ? Path.GetFileName(files[listIndex]) : "";
                            reply.WriteByte(0x41); Text(reply, Field(body, 0, 32), 32);
                            Text(reply, ok ? FileVersion(files[listIndex]) : "", 32); Text(reply, name, 128);
                            reply.WriteByte((byte)(!ok ? 200 : listIndex == files.Count - 1 ? 4 : 2));
                            reply.Write(BitConverter.GetBytes(ok ? (int)new FileInfo(files[listIndex]).Length : 0), 0, 4);
                            break;
                        }
                        case 0x60: // RQGETFILE -> RSGETFILE, 1 MiB a request: SUBCMD 1 start, 4 next, 2 again, 8 end
                        {
                            int sub = body[384];
                            string fname = Field(body, 64, 128);
                            if (sub == 1 || sub == 8) { if (file != null) file.Dispose(); file = null; chunkLen = 0; }
                            if (sub == 8) continue;
                            if (sub == 1 && Find(fname) != null) file = File.OpenRead(Find(fname));
                            if (file != null && (sub == 1 || sub == 4))
                            {
                                Array.Clear(chunk, 0, Chunk);
                                chunkLen = 0;
                                int n;
                                while (chunkLen < Chunk && (n = file.Read(chunk, chunkLen, Chunk - chunkLen)) > 0) chunkLen += n;
                            }
                            reply.WriteByte(0x62); reply.Write(body, 0, 384);
                            reply.WriteByte((byte)(file == null ? 200 : file.Position < file.Length ? 2 : 4));
                            reply.Write(chunk, 0, Chunk);
                            reply.Write(BitConverter.GetBytes(chunkLen), 0, 4);
                            reply.Write(BitConverter.GetBytes(0), 0, 4); // CHECKSUM: the client reads none
                            break;
                        }
                        case 0x70: // RQCHKANO -> RSCHKANO: the request's fields back, COMPANY cut to 32, RESULT "불가"
                            reply.WriteByte(0x71); Text(reply, Field(body, 0, 32), 32); Text(reply, Field(body, 32, 32), 32);
                            Text(reply, Field(body, 64, 16), 16); Text(reply, Field(body, 80, 32), 32);
                            Text(reply, Field(body, 144, 1), 1); Text(reply, Field(body, 145, 256), 256); Text(reply, "불가", 256);
                            break;
                    }
                    net.Write(reply.GetBuffer(), 0, (int)reply.Length);
                }
            }
        }
        catch (IOException) { }
        finally { if (file != null) file.Dispose(); }
        Console.WriteLine("connection closed");
    }

    static byte[] ReadAll(Stream s, int len)
    {
        var buf = new byte[len];
        for (int got = 0, n; got < len; got += n)
            if ((n = s.Read(buf, got, len - got)) <= 0) return null;
        return buf;
    }

    // Text fields are UTF-16LE, a fixed number of characters, padded with spaces.
    static string Field(byte[] body, int charOffset, int chars)
    {
        return Encoding.Unicode.GetString(body, charOffset * 2, chars * 2).Trim();
    }

    static void Text(Stream s, string text, int chars)
    {
        text = text.Length > chars ? text.Substring(0, chars) : text.PadRight(chars);
        byte[] b = Encoding.Unicode.GetBytes(text);
        s.Write(b, 0, b.Length);
    }

    static List<string> ListFiles()
    {
        return Directory.GetFiles(folder).OrderBy(f => f, StringComparer.Ordinal).ToList();
    }

    // The client names files in any case ("TALBENEX.EXE"); null when the folder holds no such file.
    static string Find(string fname)
    {
        return ListFiles().FirstOrDefault(f => string.Equals(Path.GetFileName(f), fname, StringComparison.OrdinalIgnoreCase));
    }

    static string ProductVersion(string path)
    {
        try { return path != null ? (FileVersionInfo.GetVersionInfo(path).ProductVersion ?? "") : ""; }
        catch (Exception) { return ""; }
    }

    // "V <version>" for a file with a product version, else "D <last write time>" (clsUpdate.setFileInfo).
    static string FileVersion(string path)
    {
        string ver = ProductVersion(path);
        return ver != "" ? "V " + ver : "D " + File.GetLastWriteTime(path).ToString("yyyy-MM-dd HH:mm:ss");
    }
}
