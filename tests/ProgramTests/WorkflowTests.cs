/*
 * Runs the workflows end to end through WorkflowInvoker and checks what they produce: console text
 * for one workflow and a Word document's paragraphs for another. Input is fed through a swapped-in
 * console reader and output is captured in a string writer. The console and the current folder are
 * restored in finally blocks, so this holds even when a workflow throws.
 */
using System;
using System.Activities;
using System.IO;
using System.Linq;
using DocumentFormat.OpenXml.Packaging;
using DocumentFormat.OpenXml.Wordprocessing;
using UiPath;
using Xunit;

// The tests change the console and the current folder, which the whole process shares.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace ProgramTests
{
    public class WorkflowTests
    {
        /// <summary>
        /// What IfActivity writes before its result: a title and a prompt for each of the two
        /// numbers it reads, each ending in \n to match the writer's NewLine.
        /// </summary>
        private const string Dialogs = "First Number\nPlease insert a number.\nSecond Number\nPlease insert a number.\n";

        /// <summary>Runs the named workflow as the host does, with input and output as the console's.</summary>
        private static void Run(string workflowName, string input, StringWriter output)
        {
            TextReader stdin = Console.In;
            TextWriter stdout = Console.Out;
            try
            {
                Console.SetIn(new StringReader(input));
                Console.SetOut(output);
                WorkflowInvoker.Invoke(MapFilePathToActivity_93063903935340c8aab522ec692cb083.MapFilePathToActivity(workflowName));
            }
            finally
            {
                Console.SetIn(stdin);
                Console.SetOut(stdout);
            }
        }

        private static string Run(string workflowName, string input)
        {
            // A fixed "\n" keeps the expected strings the same whatever the platform's
            // Environment.NewLine is.
            StringWriter output = new StringWriter { NewLine = "\n" };
            Run(workflowName, input, output);
            return output.ToString();
        }

        [Fact]
        public void IfActivityWritesWhetherTheFirstNumberIsDivisibleByTheSecond()
        {
            Assert.Equal(Dialogs + "10 is divisible by 5.\n", Run("IfActivity.xaml", "10\n5\n"));
            Assert.Equal(Dialogs + "10 is NOT divisible by 3.\n", Run("IfActivity.xaml", "10\n3\n"));
            // A writer kept outside the call lets the test read what was written before the
            // exception: both prompts appear, but no result line does.
            StringWriter output = new StringWriter { NewLine = "\n" };
            Assert.Throws<DivideByZeroException>(() => Run("IfActivity.xaml", "10\n0\n", output));
            Assert.Equal(Dialogs, output.ToString());
        }

        [Fact]
        public void WhileActivityAppendsALineForEachCountFrom11To100()
        {
            string folder = Directory.CreateTempSubdirectory().FullName;
            string current = Directory.GetCurrentDirectory();
            try
            {
                // The workflow writes Word.docx into the current folder, so a fresh temporary
                // folder keeps it apart from other files and tells the test where to find it.
                Directory.SetCurrentDirectory(folder);
                Run("WhileActivity.xaml", "");
            }
            finally
            {
                Directory.SetCurrentDirectory(current);
            }
            using WordprocessingDocument document = WordprocessingDocument.Open(Path.Combine(folder, "Word.docx"), false);
            string[] paragraphs = document.MainDocumentPart.Document.Body.Elements<Paragraph>().Select(paragraph => paragraph.InnerText).ToArray();
            // Range(11, 90) yields 11 through 100, so the document must hold exactly those 90
            // paragraphs, in that order, with nothing else.
            Assert.Equal(Enumerable.Range(11, 90).Select(n => "The counter is now " + n + "."), paragraphs);
        }

        [Fact]
        public void OnlyAnExactWorkflowNameMapsToAnActivity()
        {
            // The lookup is case-sensitive, and unknown or null names give null rather than
            // throwing.
            Assert.Null(MapFilePathToActivity_93063903935340c8aab522ec692cb083.MapFilePathToActivity("ifactivity.xaml"));
            Assert.Null(MapFilePathToActivity_93063903935340c8aab522ec692cb083.MapFilePathToActivity("Other.xaml"));
            Assert.Null(MapFilePathToActivity_93063903935340c8aab522ec692cb083.MapFilePathToActivity(null));
        }
    }
}
