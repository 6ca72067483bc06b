// Build-time generator of Content/BJ_1.txt ... BJ_10.txt, the house-hand tables EstProb reads.
// File u (1 = ace ... 10 = ten-value card) lists every house hand with up card u that stands
// without busting, one line each: hole card, up card, each further card drawn, final total. The
// house draws while under 17, an ace counting 11 while that keeps the total at 21 or less.
using System.Collections.Generic;
using System.IO;
using System.Text;
using Microsoft.Build.Framework;
using Microsoft.Build.Utilities;

public class BJTables : Task
{
    [Required] public string OutputDir { get; set; }

    public override bool Execute()
    {
        Directory.CreateDirectory(OutputDir);
        for (int u = 1; u <= 10; u++)
        {
            var sb = new StringBuilder();
            for (int hole = 1; hole <= 10; hole++)
                Add(sb, new List<int> { hole, u });
            File.WriteAllText(Path.Combine(OutputDir, "BJ_" + u + ".txt"), sb.ToString());
        }
        return true;
    }

    static void Add(StringBuilder sb, List<int> cards)
    {
        int score = 0;
        bool ace = false;
        foreach (int c in cards) { score += c; ace |= c == 1; }
        if (ace && score < 12) score += 10;
        if (score >= 17)
        {
            if (score <= 21) sb.Append(string.Join(" ", cards)).Append(' ').Append(score).Append('\n');
            return;
        }
        for (int c = 1; c <= 10; c++)
        {
            cards.Add(c);
            Add(sb, cards);
            cards.RemoveAt(cards.Count - 1);
        }
    }
}
