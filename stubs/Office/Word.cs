// Stand-in for Microsoft Word's COM automation (Microsoft.Office.Interop.Word): there is no Word here.
// CreateObject("Word.Application") finds Application by its ProgId. A document keeps the paragraphs,
// pictures, page breaks, header and footer the program writes; when the program shows Word
// (Visible = True) each open document is saved as a .docx through DocumentFormat.OpenXml in
// OfficeFiles.Folder, so a report can be read back.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text.RegularExpressions;
using DocumentFormat.OpenXml;
using DocumentFormat.OpenXml.Packaging;
using W = DocumentFormat.OpenXml.Wordprocessing;

namespace Microsoft.Office.Interop.Word
{
    public enum WdOrientation { wdOrientPortrait = 0, wdOrientLandscape = 1 }
    public enum WdParagraphAlignment { wdAlignParagraphLeft = 0, wdAlignParagraphCenter = 1, wdAlignParagraphRight = 2, wdAlignParagraphJustify = 3 }
    public enum WdHeaderFooterIndex { wdHeaderFooterPrimary = 1, wdHeaderFooterFirstPage = 2, wdHeaderFooterEvenPages = 3 }
    public enum WdBreakType { wdPageBreak = 7 }

    [ComVisible(true), ProgId("Word.Application")]
    public class Application
    {
        private bool visible;
        public Documents Documents { get; } = new Documents();
        public bool Visible
        {
            get { return visible; }
            // Word only shows its window when Visible is set to true, and saves nothing. This stub
            // instead writes every open document to a .docx in OfficeFiles.Folder each time the
            // property is set to true.
            set { visible = value; if (value) foreach (var d in Documents.Items) d.SaveCopy(); }
        }
    }

    public class Documents
    {
        internal readonly List<Document> Items = new List<Document>();
        public int Count => Items.Count;
        /// <summary>
        /// Template, NewTemplate, DocumentType and Visible are all ignored. Word would base the
        /// document on the given template, while this stub always starts from one empty paragraph.
        /// </summary>
        public Document Add(object Template = null, object NewTemplate = null, object DocumentType = null, object Visible = null)
        {
            var d = new Document("Document" + ++OfficeFiles.Counter);
            Items.Add(d);
            return d;
        }
    }

    /// <summary>Body, header or footer: a list of paragraphs, never empty.</summary>
    internal class Story
    {
        internal readonly List<Paragraph> Items = new List<Paragraph>();
        internal Story() { Items.Add(new Paragraph(this)); }
    }

    public class Document
    {
        internal readonly Story Body = new Story(), Header = new Story(), Footer = new Story();
        internal Document(string name) { Name = name; }
        public string Name { get; }
        /// <summary>The .docx file of the last save; empty before.</summary>
        public string FullName { get; private set; } = "";
        public PageSetup PageSetup { get; } = new PageSetup();
        public Range Content => new Range(Body, null);
        public Paragraphs Paragraphs => Content.Paragraphs;
        public Sections Sections => new Sections(this);

        internal void SaveCopy()
        {
            FullName = Path.Combine(OfficeFiles.Folder, Name + ".docx");
            using (var doc = WordprocessingDocument.Create(FullName, WordprocessingDocumentType.Document))
            {
                var main = doc.AddMainDocumentPart();
                var body = new W.Body(Body.Items.SelectMany(p => Build(main, p)));
                var header = main.AddNewPart<HeaderPart>();
                header.Header = new W.Header(Header.Items.SelectMany(p => Build(header, p)));
                var footer = main.AddNewPart<FooterPart>();
                footer.Footer = new W.Footer(Footer.Items.SelectMany(p => Build(footer, p)));
                bool landscape = PageSetup.Orientation == WdOrientation.wdOrientLandscape;
                body.Append(new W.SectionProperties(
                    new W.HeaderReference { Type = W.HeaderFooterValues.Default, Id = main.GetIdOfPart(header) },
                    new W.FooterReference { Type = W.HeaderFooterValues.Default, Id = main.GetIdOfPart(footer) },
                    new W.PageSize { Width = landscape ? 15840U : 12240U, Height = landscape ? 12240U : 15840U, Orient = landscape ? W.PageOrientationValues.Landscape : W.PageOrientationValues.Portrait },
                    new W.PageMargin { Left = (uint)(PageSetup.LeftMargin * 20), Right = (uint)(PageSetup.RightMargin * 20), Top = (int)(PageSetup.TopMargin * 20), Bottom = (int)(PageSetup.BottomMargin * 20), Header = 720U, Footer = 720U, Gutter = 0U }));
                main.Document = new W.Document(body);
            }
        }

        private static IEnumerable<W.Paragraph> Build(OpenXmlPart part, Paragraph p)
        {
            var lines = Regex.Split(p.Text, "\r\n|\r|\n|\v").ToList();
            if (lines.Count > 1 && lines[lines.Count - 1] == "") lines.RemoveAt(lines.Count - 1);
            for (int i = 0; i < lines.Count; i++)
            {
                var para = new W.Paragraph(new W.ParagraphProperties(new W.Justification { Val = Justify(p.Alignment) }));
                if (lines[i] != "")
                {
                    var run = new W.Run();
                    if (p.FontSize > 0) run.Append(new W.RunProperties(new W.FontSize { Val = ((int)(p.FontSize * 2)).ToString() }));
                    var pieces = lines[i].Split('\t');
                    for (int k = 0; k < pieces.Length; k++)
                    {
                        if (k > 0) run.Append(new W.TabChar());
                        run.Append(new W.Text(pieces[k]) { Space = SpaceProcessingModeValues.Preserve });
                    }
                    para.Append(run);
                }
                if (i == lines.Count - 1)
                {
                    foreach (var file in p.Pictures) para.Append(new W.Run(Picture(part, file)));
                    if (p.PageBreak) para.Append(new W.Run(new W.Break { Type = W.BreakValues.Page }));
                }
                yield return para;
            }
        }

        private static W.JustificationValues Justify(WdParagraphAlignment a) =>
            a == WdParagraphAlignment.wdAlignParagraphCenter ? W.JustificationValues.Center :
            a == WdParagraphAlignment.wdAlignParagraphRight ? W.JustificationValues.Right :
            a == WdParagraphAlignment.wdAlignParagraphJustify ? W.JustificationValues.Both : W.JustificationValues.Left;

        private static int pictureId;

        /// <summary>An inline PNG copy of the picture file, at 96 dpi and at most 9 inches wide.</summary>
        private static W.Drawing Picture(OpenXmlPart part, string file)
        {
            var image = part.AddNewPart<ImagePart>("image/png", null);
            long cx, cy;
            using (var bmp = new System.Drawing.Bitmap(file))
            using (var png = new MemoryStream())
            {
                bmp.Save(png, System.Drawing.Imaging.ImageFormat.Png);
                png.Position = 0;
                image.FeedData(png);
                double scale = Math.Min(1.0, 9 * 96.0 / bmp.Width);
                cx = (long)(bmp.Width * scale * 9525);
                cy = (long)(bmp.Height * scale * 9525);
            }
            int id = ++pictureId;
            return new W.Drawing(
                "<w:drawing xmlns:w=\"http://schemas.openxmlformats.org/wordprocessingml/2006/main\">" +
                "<wp:inline xmlns:wp=\"http://schemas.openxmlformats.org/drawingml/2006/wordprocessingDrawing\">" +
                $"<wp:extent cx=\"{cx}\" cy=\"{cy}\"/><wp:docPr id=\"{id}\" name=\"Picture {id}\"/>" +
                "<a:graphic xmlns:a=\"http://schemas.openxmlformats.org/drawingml/2006/main\">" +
                "<a:graphicData uri=\"http://schemas.openxmlformats.org/drawingml/2006/picture\">" +
                "<pic:pic xmlns:pic=\"http://schemas.openxmlformats.org/drawingml/2006/picture\">" +
                $"<pic:nvPicPr><pic:cNvPr id=\"{id}\" name=\"{Path.GetFileName(file)}\"/><pic:cNvPicPr/></pic:nvPicPr>" +
                $"<pic:blipFill><a:blip r:embed=\"{part.GetIdOfPart(image)}\" xmlns:r=\"http://schemas.openxmlformats.org/officeDocument/2006/relationships\"/>" +
                "<a:stretch><a:fillRect/></a:stretch></pic:blipFill>" +
                $"<pic:spPr><a:xfrm><a:off x=\"0\" y=\"0\"/><a:ext cx=\"{cx}\" cy=\"{cy}\"/></a:xfrm><a:prstGeom prst=\"rect\"><a:avLst/></a:prstGeom></pic:spPr>" +
                "</pic:pic></a:graphicData></a:graphic></wp:inline></w:drawing>");
        }
    }

    public class PageSetup
    {
        public WdOrientation Orientation { get; set; }
        /// <summary>Margins in points.</summary>
        public float LeftMargin { get; set; } = 72;
        public float RightMargin { get; set; } = 72;
        public float TopMargin { get; set; } = 72;
        public float BottomMargin { get; set; } = 72;
    }

    public class Paragraph
    {
        internal readonly Story Story;
        internal string Text = "";
        internal readonly List<string> Pictures = new List<string>();
        internal bool PageBreak;
        internal float FontSize;
        internal Paragraph(Story story) { Story = story; }
        public WdParagraphAlignment Alignment { get; set; }
        public Range Range => new Range(Story, this);
    }

    public class Paragraphs
    {
        private readonly Story story;
        internal Paragraphs(Story story) { this.story = story; }
        public int Count => story.Items.Count;
        public Paragraph this[int index] => story.Items[index - 1];
        /// <summary>A new paragraph at the end, formatted like the last one.</summary>
        public Paragraph Add(object Range = null)
        {
            // The Range argument is ignored and the paragraph always goes at the end of the story,
            // whereas Word inserts it before the given range.
            var last = story.Items[story.Items.Count - 1];
            var p = new Paragraph(story) { Alignment = last.Alignment, FontSize = last.FontSize };
            story.Items.Add(p);
            return p;
        }
    }

    /// <summary>One paragraph, or a whole story when no paragraph is given.</summary>
    public class Range
    {
        private readonly Story story;
        private readonly Paragraph paragraph;
        internal Range(Story story, Paragraph paragraph)
        {
            this.story = story;
            this.paragraph = paragraph;
        }
        private IEnumerable<Paragraph> Covered => paragraph != null ? new[] { paragraph } : story.Items.ToArray();

        public string Text
        {
            // Word ends a paragraph's range text with a paragraph mark. This stub joins paragraphs
            // with \r and adds no mark at the end.
            get { return string.Join("\r", Covered.Select(p => p.Text)); }
            set
            {
                // Text holding line breaks stays one Paragraph object here, so Paragraphs.Count
                // does not grow as it does in Word. The lines become separate paragraphs only when
                // saved.
                var first = Covered.First();
                if (paragraph == null) { story.Items.Clear(); story.Items.Add(first); }
                first.Text = value ?? "";
            }
        }
        public Paragraphs Paragraphs => new Paragraphs(story);
        public InlineShapes InlineShapes => new InlineShapes(Covered.First());
        public ParagraphFormat ParagraphFormat => new ParagraphFormat(Covered);
        public Font Font => new Font(Covered);

        public void InsertParagraphAfter()
        {
            var after = paragraph ?? story.Items[story.Items.Count - 1];
            story.Items.Insert(story.Items.IndexOf(after) + 1, new Paragraph(story) { Alignment = after.Alignment, FontSize = after.FontSize });
        }

        /// <summary>
        /// The Type argument is ignored: any break becomes a page break after the paragraph's text.
        /// </summary>
        public void InsertBreak(object Type = null)
        {
            (paragraph ?? story.Items[story.Items.Count - 1]).PageBreak = true;
        }
    }

    public class InlineShapes
    {
        private readonly Paragraph paragraph;
        internal InlineShapes(Paragraph paragraph) { this.paragraph = paragraph; }
        public int Count => paragraph.Pictures.Count;
        /// <summary>
        /// Word places the picture at Range and returns an InlineShape. This stub ignores
        /// LinkToFile, SaveWithDocument and Range, stores the path on the first covered paragraph
        /// and returns the path.
        /// </summary>
        public object AddPicture(string FileName, object LinkToFile = null, object SaveWithDocument = null, object Range = null)
        {
            if (!File.Exists(FileName)) throw new FileNotFoundException("The picture file was not found.", FileName);
            paragraph.Pictures.Add(FileName);
            return FileName;
        }
    }

    public class ParagraphFormat
    {
        private readonly IEnumerable<Paragraph> paragraphs;
        internal ParagraphFormat(IEnumerable<Paragraph> paragraphs) { this.paragraphs = paragraphs; }
        public WdParagraphAlignment Alignment
        {
            get { return paragraphs.First().Alignment; }
            set { foreach (var p in paragraphs) p.Alignment = value; }
        }
    }

    public class Font
    {
        private readonly IEnumerable<Paragraph> paragraphs;
        internal Font(IEnumerable<Paragraph> paragraphs) { this.paragraphs = paragraphs; }
        public float Size
        {
            get { return paragraphs.First().FontSize; }
            set { foreach (var p in paragraphs) p.FontSize = value; }
        }
    }

    public class Sections
    {
        private readonly Document document;
        internal Sections(Document document) { this.document = document; }
        /// <summary>
        /// Count is fixed at 1 and the index is ignored, where Word counts real sections and fails
        /// on an index out of range.
        /// </summary>
        public int Count => 1;
        public Section this[int index] => new Section(document);
    }

    public class Section
    {
        private readonly Document document;
        internal Section(Document document) { this.document = document; }
        public HeadersFooters Headers => new HeadersFooters(document.Header);
        public HeadersFooters Footers => new HeadersFooters(document.Footer);
    }

    public class HeadersFooters
    {
        private readonly Story story;
        internal HeadersFooters(Story story) { this.story = story; }
        /// <summary>
        /// Every index, first-page and even-page included, gives the same story here, unlike Word,
        /// which keeps those headers and footers apart.
        /// </summary>
        public HeaderFooter this[WdHeaderFooterIndex index] => new HeaderFooter(story);
    }

    public class HeaderFooter
    {
        private readonly Story story;
        internal HeaderFooter(Story story) { this.story = story; }
        public Range Range => new Range(story, null);
    }
}
