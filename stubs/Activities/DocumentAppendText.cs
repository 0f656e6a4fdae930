// Stand-in for the outside DocumentAppendText activity, doing the Word work with DocumentFormat.OpenXml.
using System.Activities;
using System.IO;
using System.Linq;
using DocumentFormat.OpenXml;
using DocumentFormat.OpenXml.Packaging;
using W = DocumentFormat.OpenXml.Wordprocessing;

namespace UiPath.Word.Activities
{
    public class DocumentAppendText : CodeActivity
    {
        public InArgument<string> FilePath { get; set; }

        public InArgument<string> Text { get; set; }

        /// <summary>True appends Text as a new paragraph, false at the end of the last paragraph.</summary>
        public bool NewLine { get; set; }

        /// <summary>Opens the document at FilePath, or creates it when there is none, and appends Text.</summary>
        protected override void Execute(ActivityContext context)
        {
            string path = FilePath.Get(context);
            using WordprocessingDocument document = File.Exists(path) ? WordprocessingDocument.Open(path, true) : Create(path);
            W.Body body = document.MainDocumentPart.Document.Body;
            W.Run run = new W.Run(new W.Text(Text.Get(context)) { Space = SpaceProcessingModeValues.Preserve });
            W.Paragraph last = body.Elements<W.Paragraph>().LastOrDefault();
            if (NewLine || last == null)
            {
                body.InsertBefore(new W.Paragraph(run), body.GetFirstChild<W.SectionProperties>());
            }
            else
            {
                last.AppendChild(run);
            }
        }

        private static WordprocessingDocument Create(string path)
        {
            WordprocessingDocument document = WordprocessingDocument.Create(path, WordprocessingDocumentType.Document);
            document.AddMainDocumentPart().Document = new W.Document(new W.Body());
            return document;
        }
    }
}
