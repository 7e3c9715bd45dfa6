// Stand-in for the vibration switch (a device). It reads commands ended by Chr(3) on standard input
// (socat joins it to a pty), keeps the switch's state and answers "<00>" + payload + CR LF on
// standard output. Arguments: model serial deviceId firmware, e.g. 440DR 12345 7 "Version 1.0".
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;

static class Program
{
    static readonly string[] Models = { "440SR", "440DR", "6000SR", "6000DR", "450SR", "450DR", "450SR MODULE ONLY", "450DR MODULE ONLY" };

    // The switch's settings, keyed by the command that sets them.
    static readonly Dictionary<string, string> Settings = new Dictionary<string, string>
    {
        ["001|01"] = "01", ["001|02"] = "01", ["001|03"] = "100", ["001|05"] = "03", ["001|08"] = "",
        ["001|04"] = "01", ["001|06"] = "0", ["001|07"] = "1", ["003|01"] = "0.5", ["003|02"] = "0.8",
        ["003|03"] = "3", ["004"] = "20", ["003|05"] = "02", ["003|06"] = "01", ["002"] = "02",
    };
    static readonly string[] Notes = { "", "", "", "" };
    static readonly StringBuilder[] NoteParts = Enumerable.Range(0, 4).Select(_ => new StringBuilder()).ToArray();
    static string model, serial, deviceId, firmware;

    static void Main(string[] args)
    {
        model = args[0]; serial = args[1]; deviceId = args[2]; firmware = args[3];
        Stream input = Console.OpenStandardInput(), output = Console.OpenStandardOutput();
        var command = new StringBuilder();
        int b;
        while ((b = input.ReadByte()) != -1)
        {
            if (b == 13 || b == 10) continue;
            if (b != 3) { command.Append((char)b); continue; }
            byte[] reply = Encoding.ASCII.GetBytes("<00>" + Answer(command.ToString()) + "\r\n");
            command.Clear();
            output.Write(reply, 0, reply.Length);
            output.Flush();
        }
    }

    static string Answer(string command)
    {
        string[] f = command.Split('|');
        if (f[0] == "$01" && f[1] == "008") return "Switch is Ready.";
        if (f[0] == "$01" && f[1] == "007") return Record();
        if (f[0] == "$01" && f[1] == "006") return "";
        if (f[0] == "$01" && command.StartsWith("$01|001|05|08")) Settings["integration"] = "1";
        else if (f[0] == "$01" && f.Length == 3) Settings[f[1]] = f[2];
        else if (f[0] == "$01" && f.Length == 4) Settings[f[1] + "|" + f[2]] = f[3];
        if (f[0].StartsWith("*") && f.Length >= 3)
        {
            var part = NoteParts[int.Parse(f[0].Substring(1)) - 8];
            if (f[1] == "001") part.Clear();
            part.Append(string.Join("|", f.Skip(2)));
        }
        if (f[0] == "$12") Notes[int.Parse(f[2]) - 1] = NoteParts[int.Parse(f[2]) - 1].ToString();
        if (f[0] == "$02") return Diagnostic(f);
        return "";
    }

    // The read-configuration record, fields separated by Chr(4), in the order ParseConfiguration reads.
    static string Record()
    {
        var fields = new List<string> { Settings["001|01"].TrimStart('0'), Settings["001|02"], Settings["001|03"], Settings["001|05"] };
        if (Settings["001|05"] == "07") fields.Add(Settings["001|08"]);
        fields.AddRange(new[] { Settings["001|04"].TrimStart('0'), Settings["001|06"], Settings["001|07"], Settings["003|01"],
            Settings["003|02"], Settings["003|03"], Settings["004"], Flag("003|05"), Flag("003|06"), Flag("002"),
            model, serial, deviceId, (Array.IndexOf(Models, model) + 1).ToString(), firmware });
        fields.AddRange(Notes);
        return string.Join("\u0004", fields) + "\u0004";
    }

    static string Flag(string key) => Settings[key] == "01" ? "1" : "0";

    static string Diagnostic(string[] f)
    {
        string code = f.Length > 2 ? f[2] : "";
        switch (f[1])
        {
            case "002": return code == "01" ? "Bypass Active" : "Bypass Inactive";
            case "004": return new[] { "", "Menu", "Enter", "Down", "Right" }[code == "" ? 0 : int.Parse(code)] + " Key Pressed";
            case "006": return code == "02" ? "Self Test Passed" : "";
            case "008": return (code == "01" ? "24" : "12") + " V Supply OK";
            default: return "";
        }
    }
}
