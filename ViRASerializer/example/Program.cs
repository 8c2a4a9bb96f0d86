/*
 * Builds six German-language tips about rotor vibration faults as causeInfo objects and writes
 * each one to its own numbered .bin file through BinarySerialization. It then reads the first file
 * back and prints its fields as a round-trip check. Only the first tip carries a drawn bitmap, so
 * the read-back also tests the picture; the other tips pass null for it.
 */
using System;
using System.Drawing;
using System.IO;
using ViRA_Serializer;

// Writes the DOC ViRA tips as .bin files into the folder given on the command line,
// then reads one back. Usage: ViRASerializerExample.exe FOLDER
class Program
{
    static int Main(string[] args)
    {
        // Exactly one argument is accepted. Any other count prints the usage line to standard
        // error and exits with code 1, while a normal run ends with 0.
        if (args.Length != 1)
        {
            Console.Error.WriteLine("Aufruf: ViRASerializerExample.exe ORDNER");
            return 1;
        }
        string folder = args[0];
        // Creates the folder and any missing parent folders. An existing folder is left as it is,
        // so a second run writes into it again.
        Directory.CreateDirectory(folder);

        // A small sketch of a two-blade rotor seen from above, with one heavy blade in red.
        var picture = new Bitmap(64, 64);
        // The drawing puts a black blade from x 8 to 32 and a red blade from x 32 to 56, both
        // along y 32, with a gray hub covering x 26 to 38. Pixel (48,32), which is printed at the
        // end, lies on the red blade and outside the hub.
        using (Graphics g = Graphics.FromImage(picture))
        {
            g.Clear(Color.White);
            g.DrawLine(new Pen(Color.Black, 3), 8, 32, 32, 32);
            g.DrawLine(new Pen(Color.Red, 3), 32, 32, 56, 32);
            g.FillEllipse(Brushes.Gray, 26, 26, 12, 12);
        }

        // The constructor arguments are, in order, description, category, details, cause, remedy
        // and picture, as the round-trip test reads them back.
        var tips = new[]
        {
            new causeInfo("Unwucht 1/rev", "Rotorkopf",
                "Starke Schwingung mit einfacher Rotordrehzahl (1/rev), vor allem radial am Rotorkopf.",
                "Ungleiche Masse oder Schwerpunktlage der Hauptrotorblätter.",
                "Blätter wiegen und mit Auswuchtgewichten an der Blattspitze statisch auswuchten.",
                picture),
            new causeInfo("Spurlauffehler", "Rotorkopf",
                "Vertikale 1/rev-Schwingung, die mit dem kollektiven Pitch zunimmt.",
                "Die Blätter laufen nicht in einer Ebene, z. B. durch ungleich eingestellte Pitch-Gestänge.",
                "Blattspur mit Stroboskop oder Markierung prüfen und die Pitch-Gestänge angleichen.",
                null),
            new causeInfo("Lagerschaden Blatthalter", "Rotorkopf",
                "Breitbandiges Rauschen und Anteile bei Lagerfrequenzen, dazu Spiel im Blatthalter.",
                "Verschlissene oder verschmutzte Blattlager.",
                "Blatthalter zerlegen, Lager tauschen und Spiel erneut prüfen.",
                null),
            new causeInfo("Unwucht Heckrotor", "Heckrotor",
                "Schwingung mit Heckrotordrehzahl, spürbar am Heckausleger.",
                "Ungleiche Heckrotorblätter oder verbogene Heckrotorwelle.",
                "Blätter paarweise tauschen oder auswuchten, Welle auf Rundlauf prüfen.",
                null),
            new causeInfo("Resonanz Heckausleger", "Heckrotor",
                "Die Schwingung steigt in einem engen Drehzahlbereich stark an.",
                "Eine Eigenfrequenz des Heckauslegers liegt nahe einer Anregung des Rotors.",
                "Betriebsdrehzahl verschieben oder den Ausleger versteifen bzw. anders abstützen.",
                null),
            new causeInfo("Motorlager / Kupplung", "Motor",
                "Schwingung mit Motordrehzahl und deren Vielfachen, unabhängig von der Rotorlast.",
                "Ausgeschlagene Motorlager, verbogene Motorwelle oder ungenau ausgerichtete Kupplung.",
                "Motor ausbauen, Lager und Welle prüfen, Kupplung neu ausrichten.",
                null),
        };

        for (int i = 0; i < tips.Length; i++)
        {
            // File numbers start at one and are padded to two digits: i = 0 gives tip01.bin and i
            // = 5 gives tip06.bin.
            string file = Path.Combine(folder, string.Format("tip{0:00}.bin", i + 1));
            BinarySerialization.SerializeObject(tips[i], file);
            Console.WriteLine("geschrieben: " + file);
        }

        // tip01.bin holds the first tip, the only one written with a picture, so the picture line
        // below has something to show.
        causeInfo back = BinarySerialization.DeserializeObject(Path.Combine(folder, "tip01.bin"));
        Console.WriteLine("gelesen: [{0}] {1}", back.Typ, back.Beschreibung);
        Console.WriteLine("  Details: " + back.Details);
        Console.WriteLine("  Ursache: " + back.Ursache);
        Console.WriteLine("  Abhilfe: " + back.Abhilfe);
        // A tip saved without a picture comes back with Bild set to null, so this check keeps
        // GetPixel from running on a null picture.
        Console.WriteLine("  Bild:    " + (back.Bild == null ? "keins"
            : back.Bild.Width + "x" + back.Bild.Height + ", Pixel (48,32) = " + back.Bild.GetPixel(48, 32)));
        return 0;
    }
}
