// A stand-in for the TallComponents PDF library (TallComponents.PDF), holding only the members
// WelneTra calls: open a PDF, set and flatten its form fields by name, append the pages of other
// documents, write the result. The work is handed to iTextSharp (iTextSharp.LGPLv2.Core).
using System;
using System.Collections.Generic;
using System.IO;
using iTextSharp.text.pdf;

namespace TallComponents.PDF
{
	public class Document
	{
		private readonly byte[] original;
		private readonly AcroFields form;
		private readonly Dictionary<string, string> values = new Dictionary<string, string>();
		private readonly HashSet<string> flattened = new HashSet<string>();
		private readonly PageCollection pages = new PageCollection();

		public Document()
		{
		}

		// Reads the whole PDF from the reader's stream; empty or non-PDF bytes throw.
		public Document(BinaryReader reader)
		{
			var buffer = new MemoryStream();
			reader.BaseStream.CopyTo(buffer);
			original = buffer.ToArray();
			var pdf = new PdfReader(original);
			form = pdf.AcroFields;
			for (int number = 1; number <= pdf.NumberOfPages; number++)
			{
				pages.Append(new Page(this, number));
			}
		}

		public PageCollection Pages
		{
			get { return pages; }
		}

		// The PDF as written: this document's own pages filled in place, else all pages copied.
		public void Write(BinaryWriter writer)
		{
			writer.Write(OwnPagesOnly() ? Fill() : Copy());
			writer.Flush();
		}

		internal bool HasField(string name, int pageNumber)
		{
			float[] positions = form == null ? null : form.GetFieldPositions(name);
			// Five numbers a widget: page, then its rectangle.
			for (int i = 0; positions != null && i < positions.Length; i += 5)
			{
				if ((int)positions[i] == pageNumber)
				{
					return true;
				}
			}
			return false;
		}

		internal void SetValue(string name, string value)
		{
			values[name] = value ?? "";
		}

		internal void SetFlatten(string name, bool flatten)
		{
			if (flatten)
			{
				flattened.Add(name);
			}
			else
			{
				flattened.Remove(name);
			}
		}

		private bool OwnPagesOnly()
		{
			if (original == null)
			{
				return false;
			}
			for (int i = 0; i < pages.Count; i++)
			{
				if (pages[i].Owner != this || pages[i].Number != i + 1)
				{
					return false;
				}
			}
			return true;
		}

		// The original bytes with the values set and the flagged fields flattened.
		internal byte[] Fill()
		{
			if (values.Count == 0 && flattened.Count == 0)
			{
				return original;
			}
			var output = new MemoryStream();
			var stamper = new PdfStamper(new PdfReader(original), output);
			foreach (var entry in values)
			{
				stamper.AcroFields.SetField(entry.Key, entry.Value);
			}
			foreach (var name in flattened)
			{
				stamper.PartialFormFlattening(name);
			}
			// With no field named, iText would flatten them all.
			stamper.FormFlattening = flattened.Count != 0;
			stamper.Close();
			return output.ToArray();
		}

		// Every page in order, each run of pages from one document added as one piece.
		private byte[] Copy()
		{
			if (pages.Count == 0)
			{
				throw new InvalidOperationException("The document has no pages.");
			}
			var output = new MemoryStream();
			var copy = new PdfCopyFields(output);
			for (int start = 0; start < pages.Count;)
			{
				var owner = pages[start].Owner;
				var numbers = new List<int>();
				for (; start < pages.Count && pages[start].Owner == owner; start++)
				{
					numbers.Add(pages[start].Number);
				}
				copy.AddDocument(new PdfReader(owner.Fill()), numbers);
			}
			copy.Close();
			return output.ToArray();
		}
	}

	public class PageCollection
	{
		private readonly List<Page> pages = new List<Page>();

		public int Count
		{
			get { return pages.Count; }
		}

		public Page this[int index]
		{
			get { return pages[index]; }
		}

		// The page stays tied to the document it was read from, which supplies it on Write.
		public void Append(Page page)
		{
			pages.Add(page);
		}
	}

	public class Page
	{
		internal Page(Document owner, int number)
		{
			Owner = owner;
			Number = number;
			Fields = new FieldCollection(this);
		}

		internal Document Owner { get; private set; }

		internal int Number { get; private set; }

		public FieldCollection Fields { get; private set; }
	}

	public class FieldCollection
	{
		private readonly Page page;

		internal FieldCollection(Page page)
		{
			this.page = page;
		}

		// A name with no widget on this page fails.
		public Field this[string name]
		{
			get
			{
				if (!page.Owner.HasField(name, page.Number))
				{
					throw new KeyNotFoundException(string.Format("Page {0} has no field named \"{1}\".", page.Number, name));
				}
				return new Field(page.Owner, name);
			}
		}
	}

	// Value and Flatten take effect when the document is written.
	public class Field
	{
		private readonly Document document;
		private readonly string name;

		internal Field(Document document, string name)
		{
			this.document = document;
			this.name = name;
		}

		public string Value
		{
			set { document.SetValue(name, value); }
		}

		public bool Flatten
		{
			set { document.SetFlatten(name, value); }
		}
	}
}
