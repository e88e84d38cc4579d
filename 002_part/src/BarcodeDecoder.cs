using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.Runtime.InteropServices;
using System.Text;

namespace IDAutomation.BarcodeDecoder
{
	/// <summary>
	/// Reads a linear barcode from an image along parallel scan lines at the barcode's angle and
	/// at angles within the tolerance either side of it.
	/// </summary>
	public class BarcodeDecoder
	{
		public bool DecodeCodabar { get; set; }
		public bool DecodeCode11 { get; set; }
		public bool DecodeCode128 { get; set; }
		public bool DecodeCode2of5 { get; set; }
		public bool DecodeCode39 { get; set; }
		public bool DecodeCode93 { get; set; }
		public bool DecodeInterleaved2of5 { get; set; }
		public bool DecodeMSI { get; set; }
		public bool DecodeUpcEan { get; set; }
		public bool ExpandToEAN13 { get; set; }
		public bool Code39FullAscii { get; set; }

		/// <summary>
		/// The barcode's tilt in degrees, counter-clockwise; 0 has its bars upright.
		/// </summary>
		public int Angle { get; set; }

		/// <summary>
		/// How many degrees either side of Angle are scanned too.
		/// </summary>
		public int AngleTolerance { get; set; }

		const int LinesPerAngle = 15;
		const int AngleStep = 5;
		const double QuietModules = 5;

		/// <summary>
		/// Returns the decoded data, the symbology and the bar pattern, or three empty strings
		/// when the image is missing or no enabled symbology reads on any scan line.
		/// </summary>
		public string[] ReadBarcode(Image image)
		{
			if (image == null)
				return new[] { "", "", "" };
			FillTables();
			// Symbologies that carry check characters come first: the others' checks are weak.
			var readers = new List<Func<double[], int, string[]>>();
			if (DecodeCode128) readers.Add(ReadCode128);
			if (DecodeCode93) readers.Add(ReadCode93);
			if (DecodeUpcEan) readers.Add(ReadUpcEan);
			if (DecodeCode39) readers.Add(ReadCode39);
			if (DecodeInterleaved2of5) readers.Add(ReadInterleaved2of5);
			if (DecodeCode2of5) readers.Add(ReadCode2of5);
			if (DecodeCodabar) readers.Add(ReadCodabar);
			if (DecodeCode11) readers.Add(ReadCode11);
			if (DecodeMSI) readers.Add(ReadMsi);
			List<double[]> lines = readers.Count == 0 ? null : ScanLines(image);
			foreach (var read in readers)
				foreach (double[] runs in lines)
					for (int b = 1; b < runs.Length; b += 2)
					{
						string[] result = read(runs, b);
						if (result != null)
							return result;
					}
			return new[] { "", "", "" };
		}

		/// <summary>
		/// The run widths along every scan line, each line once in each direction. Even indexes
		/// are light spaces and odd ones dark bars; a line that starts dark starts with a space of 0.
		/// </summary>
		List<double[]> ScanLines(Image image)
		{
			int w = image.Width, h = image.Height;
			var pixels = new int[w * h];
			using (var bitmap = new Bitmap(image))
			{
				BitmapData data = bitmap.LockBits(new Rectangle(0, 0, w, h), ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb);
				for (int y = 0; y < h; y++)
					Marshal.Copy(data.Scan0 + y * data.Stride, pixels, y * w, w);
				bitmap.UnlockBits(data);
			}
			var gray = new double[w * h];
			for (int i = 0; i < pixels.Length; i++)
			{
				int p = pixels[i], alpha = (p >> 24) & 255;
				double luma = (((p >> 16) & 255) * 299 + ((p >> 8) & 255) * 587 + (p & 255) * 114) / 1000.0;
				gray[i] = 255 - (255 - luma) * alpha / 255;  // transparent reads as white paper
			}

			var angles = new List<double> { Angle };
			int steps = (AngleTolerance + AngleStep - 1) / AngleStep;
			for (int i = 1; i <= steps; i++)
			{
				angles.Add(Angle + (double)AngleTolerance * i / steps);
				angles.Add(Angle - (double)AngleTolerance * i / steps);
			}
			var lines = new List<double[]>();
			foreach (double angle in angles)
			{
				double dx = Math.Cos(angle * Math.PI / 180), dy = -Math.Sin(angle * Math.PI / 180);
				double across = (Math.Abs(w * dy) + Math.Abs(h * dx)) / 2, along = (Math.Abs(w * dx) + Math.Abs(h * dy)) / 2;
				for (int k = 0; k < LinesPerAngle; k++)
				{
					// From the middle outwards: k = 0, 1, 2, 3, ... gives offsets 0, -1, +1, -2, ...
					double offset = across * ((k + 1) / 2) * (k % 2 == 0 ? 1 : -1) * 2 / (LinesPerAngle + 1);
					double x0 = (w - 1) / 2.0 - offset * dy, y0 = (h - 1) / 2.0 + offset * dx;
					var samples = new List<double>();
					for (double s = -along; s <= along; s++)
					{
						double x = x0 + s * dx, y = y0 + s * dy;
						if (x >= 0 && y >= 0 && x <= w - 1 && y <= h - 1)
							samples.Add(Sample(gray, w, h, x, y));
					}
					double[] runs = Runs(samples);
					if (runs == null)
						continue;
					lines.Add(runs);
					var back = new List<double>(runs);
					back.Reverse();
					if (back.Count % 2 == 0)
						back.Insert(0, 0);
					lines.Add(back.ToArray());
				}
			}
			return lines;
		}

		static double Sample(double[] gray, int w, int h, double x, double y)
		{
			int x0 = (int)x, y0 = (int)y, x1 = Math.Min(x0 + 1, w - 1), y1 = Math.Min(y0 + 1, h - 1);
			double fx = x - x0, fy = y - y0;
			double top = gray[y0 * w + x0] * (1 - fx) + gray[y0 * w + x1] * fx;
			double bottom = gray[y1 * w + x0] * (1 - fx) + gray[y1 * w + x1] * fx;
			return top * (1 - fy) + bottom * fy;
		}

		/// <summary>
		/// Splits a line's gray levels at the midpoint of its darkest and lightest into runs, with
		/// each edge placed where the gray level crosses that threshold; null for a line of one tone.
		/// </summary>
		static double[] Runs(List<double> samples)
		{
			if (samples.Count < 2)
				return null;
			double min = 255, max = 0;
			foreach (double g in samples)
			{
				min = Math.Min(min, g);
				max = Math.Max(max, g);
			}
			if (max - min < 32)
				return null;
			double threshold = (min + max) / 2;
			var runs = new List<double>();
			if (samples[0] < threshold)
				runs.Add(0);
			double edge = 0;
			for (int i = 1; i < samples.Count; i++)
				if ((samples[i] < threshold) != (samples[i - 1] < threshold))
				{
					double at = i - 1 + (threshold - samples[i - 1]) / (samples[i] - samples[i - 1]);
					runs.Add(at - edge);
					edge = at;
				}
			runs.Add(samples.Count - 1 - edge);
			return runs.ToArray();
		}

		static double Sum(double[] runs, int i, int n)
		{
			double sum = 0;
			for (int k = i; k < i + n; k++)
				sum += runs[k];
			return sum;
		}

		static bool Near(double a, double b)
		{
			return a < b * 1.4 && b < a * 1.4;
		}

		/// <summary>
		/// Whether runs[i] is a light space at least QuietModules modules wide.
		/// </summary>
		static bool Quiet(double[] runs, int i, double module)
		{
			return i < runs.Length && runs[i] >= QuietModules * module;
		}

		/// <summary>
		/// Each of the n runs from runs[i], step apart, as '1' where narrower than the threshold
		/// and '2' where wider; null past the end of the runs.
		/// </summary>
		static string Split(double[] runs, int i, int n, int step, double threshold)
		{
			if (i + (n - 1) * step >= runs.Length)
				return null;
			var digits = new StringBuilder(n);
			for (int k = 0; k < n; k++)
				digits.Append(runs[i + k * step] < threshold ? '1' : '2');
			return digits.ToString();
		}

		/// <summary>
		/// Split at the midpoint of the narrowest and widest of the n runs; null where none is
		/// clearly wider than another.
		/// </summary>
		static string NarrowWide(double[] runs, int i, int n, int step)
		{
			if (i + (n - 1) * step >= runs.Length)
				return null;
			double min = double.MaxValue, max = 0;
			for (int k = 0; k < n; k++)
			{
				min = Math.Min(min, runs[i + k * step]);
				max = Math.Max(max, runs[i + k * step]);
			}
			return max < 1.5 * min ? null : Split(runs, i, n, step, (min + max) / 2);
		}

		/// <summary>
		/// The mean width of the runs that a narrow/wide key marks with the digit.
		/// </summary>
		static double Mean(double[] runs, int i, string key, char digit)
		{
			double sum = 0;
			int count = 0;
			for (int k = 0; k < key.Length; k++)
				if (key[k] == digit)
				{
					sum += runs[i + k];
					count++;
				}
			return sum / count;
		}

		/// <summary>
		/// The width in modules (1 to 4) of each of the n runs from runs[i] that together span the
		/// given modules, rounded so that they add up to it; null past the end or for a run that
		/// fits no module width.
		/// </summary>
		static string Modules(double[] runs, int i, int n, int modules)
		{
			if (i + n > runs.Length)
				return null;
			double unit = Sum(runs, i, n) / modules;
			var exact = new double[n];
			var widths = new int[n];
			int total = 0;
			for (int k = 0; k < n; k++)
			{
				exact[k] = runs[i + k] / unit;
				if (exact[k] < 0.3 || exact[k] > 4.8)
					return null;
				widths[k] = Math.Max(1, Math.Min(4, (int)Math.Round(exact[k])));
				total += widths[k];
			}
			while (total != modules)
			{
				int change = total < modules ? 1 : -1, best = -1;
				for (int k = 0; k < n; k++)
				{
					int next = widths[k] + change;
					if (next >= 1 && next <= 4 && (best < 0 || (exact[k] - widths[k]) * change > (exact[best] - widths[best]) * change))
						best = k;
				}
				if (best < 0)
					return null;
				widths[best] += change;
				total += change;
			}
			var digits = new StringBuilder(n);
			foreach (int width in widths)
				digits.Append(width);
			return digits.ToString();
		}

		/// <summary>
		/// Whether each of the n runs from runs[i] is about one module wide.
		/// </summary>
		static bool Guard(double[] runs, int i, int n, double module)
		{
			if (i + n > runs.Length)
				return false;
			for (int k = i; k < i + n; k++)
				if (runs[k] < 0.5 * module || runs[k] > 1.6 * module)
					return false;
			return true;
		}

		/// <summary>
		/// Reads characters of len elements from the table, each followed by a narrow gap, from a
		/// start character among ends to the next character among ends, and returns the characters
		/// between them; null where that fails or nothing lies between.
		/// </summary>
		static string ReadDiscrete(double[] runs, int b, Hashtable table, int len, string ends, StringBuilder pattern)
		{
			string key = NarrowWide(runs, b, len, 1);
			if (key == null || !table.ContainsKey(key) || ends.IndexOf((char)table[key]) < 0)
				return null;
			double narrow = Mean(runs, b, key, '1'), wide = Mean(runs, b, key, '2'), first = Sum(runs, b, len);
			if (!Quiet(runs, b - 1, narrow))
				return null;
			pattern.Append(key);
			var text = new StringBuilder();
			for (int pos = b + len + 1; ; pos += len + 1)
			{
				key = NarrowWide(runs, pos, len, 1);
				if (key == null || !table.ContainsKey(key) || !Near(Sum(runs, pos, len), first))
					return null;
				pattern.Append(runs[pos - 1] < (narrow + wide) / 2 ? '1' : '2').Append(key);
				char c = (char)table[key];
				if (ends.IndexOf(c) >= 0)
					return text.Length > 0 && Quiet(runs, pos + len, narrow) ? text.ToString() : null;
				text.Append(c);
			}
		}

		string[] ReadCode39(double[] runs, int b)
		{
			var pattern = new StringBuilder();
			string text = ReadDiscrete(runs, b, LookupTables.Code39Patterns, 9, "*", pattern);
			if (text == null)
				return null;
			if (Code39FullAscii)
				text = FullAscii(text);
			return new[] { text, "Code 39", pattern.ToString() };
		}

		/// <summary>
		/// Replaces each pair of $, %, / or + and a character by the ASCII character it stands for.
		/// </summary>
		static string FullAscii(string text)
		{
			var ascii = new StringBuilder();
			for (int i = 0; i < text.Length; i++)
			{
				string pair = i + 1 < text.Length ? text.Substring(i, 2) : null;
				if (pair != null && LookupTables.FullAsciiPairs.ContainsKey(pair))
				{
					ascii.Append((string)LookupTables.FullAsciiPairs[pair]);
					i++;
				}
				else
					ascii.Append(text[i]);
			}
			return ascii.ToString();
		}

		string[] ReadCodabar(double[] runs, int b)
		{
			var pattern = new StringBuilder();
			string text = ReadDiscrete(runs, b, LookupTables.CodabarPatterns, 7, "ABCD", pattern);
			return text == null ? null : new[] { text, "Codabar", pattern.ToString() };
		}

		string[] ReadCode11(double[] runs, int b)
		{
			var pattern = new StringBuilder();
			string text = ReadDiscrete(runs, b, LookupTables.Code11Patterns, 5, "*", pattern);
			return text == null ? null : new[] { text, "Code 11", pattern.ToString() };
		}

		string[] ReadCode128(double[] runs, int b)
		{
			string key = Modules(runs, b, 6, 11);
			if (key == null || !LookupTables.Code128Patterns.ContainsKey(key) || (int)LookupTables.Code128Patterns[key] < 103)
				return null;
			double unit = Sum(runs, b, 6) / 11;
			if (!Quiet(runs, b - 1, unit))
				return null;
			var pattern = new StringBuilder(key);
			var values = new List<int> { (int)LookupTables.Code128Patterns[key] };
			int pos = b + 6;
			for (; ; pos += 6)
			{
				key = Modules(runs, pos, 6, 11);
				if (key == null || !Near(Sum(runs, pos, 6) / 11, unit))
					return null;
				if (!LookupTables.Code128Patterns.ContainsKey(key))
					break;
				int value = (int)LookupTables.Code128Patterns[key];
				if (value >= 103)
					return null;
				values.Add(value);
				pattern.Append(key);
			}
			key = Modules(runs, pos, 7, 13);
			if (key == null || (int?)LookupTables.Code128Patterns[key] != 106 || !Quiet(runs, pos + 7, unit) || values.Count < 3)
				return null;
			pattern.Append(key);

			int check = values[0];
			for (int i = 1; i < values.Count - 1; i++)
				check += i * values[i];
			if (check % 103 != values[values.Count - 1])
				return null;

			// Code set 0 is A, 1 is B and 2 is C; a shift reads one character in the other of A and B.
			int set = values[0] - 103;
			bool shift = false;
			var text = new StringBuilder();
			for (int i = 1; i < values.Count - 1; i++)
			{
				int value = values[i], current = shift ? 1 - set : set;
				shift = false;
				if (current == 2)
				{
					if (value < 100)
						text.Append(value.ToString("00"));
					else if (value < 102)
						set = 101 - value;
				}
				else if (value < 96)
					text.Append((char)(current == 1 || value < 64 ? value + 32 : value - 64));
				else if (value == 98)
					shift = true;
				else if (value == 99)
					set = 2;
				else if (value == 100 + current)
					set = 1 - current;
				// FNC1 to FNC4 carry no text.
			}
			return new[] { text.ToString(), "Code 128", pattern.ToString() };
		}

		string[] ReadCode93(double[] runs, int b)
		{
			string key = Modules(runs, b, 6, 9);
			if (key == null || (int?)LookupTables.Code93Patterns[key] != 47)
				return null;
			double unit = Sum(runs, b, 6) / 9;
			if (!Quiet(runs, b - 1, unit))
				return null;
			var pattern = new StringBuilder(key);
			var values = new List<int>();
			int pos = b + 6;
			for (; ; pos += 6)
			{
				key = Modules(runs, pos, 6, 9);
				if (key == null || !LookupTables.Code93Patterns.ContainsKey(key) || !Near(Sum(runs, pos, 6) / 9, unit))
					return null;
				pattern.Append(key);
				if ((int)LookupTables.Code93Patterns[key] == 47)
					break;
				values.Add((int)LookupTables.Code93Patterns[key]);
			}
			// The stop character's termination bar.
			if (values.Count < 3 || !Guard(runs, pos + 6, 1, unit) || !Quiet(runs, pos + 7, unit))
				return null;
			pattern.Append('1');
			// C weighs the data from the right 1 to 20 over and over, K the data and C 1 to 15.
			for (int checks = 2; checks > 0; checks--)
			{
				int count = values.Count - checks, sum = 0;
				for (int i = 0; i < count; i++)
					sum += values[i] * ((count - 1 - i) % (checks == 2 ? 20 : 15) + 1);
				if (sum % 47 != values[count])
					return null;
			}

			var text = new StringBuilder();
			for (int i = 0; i < values.Count - 2; i++)
			{
				if (values[i] < Code93Characters.Length)
				{
					text.Append(Code93Characters[values[i]]);
					continue;
				}
				// The shifts ($), (%), (/) and (+) pair with the next character as in Code 39 full ASCII.
				if (i + 1 >= values.Count - 2 || values[i + 1] >= Code93Characters.Length)
					return null;
				string pair = "$%/+"[values[i] - Code93Characters.Length] + Code93Characters[values[++i]].ToString();
				if (!LookupTables.FullAsciiPairs.ContainsKey(pair))
					return null;
				text.Append((string)LookupTables.FullAsciiPairs[pair]);
			}
			return new[] { text.ToString(), "Code 93", pattern.ToString() };
		}

		/// <summary>
		/// Reads count digits of four runs from runs[pos], each from one of the tables, appending
		/// each digit and the index of the table it came from; false where one reads from none.
		/// </summary>
		static bool ReadDigits(double[] runs, int pos, int count, StringBuilder digits, StringBuilder parity, StringBuilder pattern, params Hashtable[] tables)
		{
			for (int i = 0; i < count; i++, pos += 4)
			{
				string key = Modules(runs, pos, 4, 7);
				if (key == null)
					return false;
				int table = Array.FindIndex(tables, t => t.ContainsKey(key));
				if (table < 0)
					return false;
				digits.Append((int)tables[table][key]);
				parity.Append("LG"[table]);
				pattern.Append(key);
			}
			return true;
		}

		string[] ReadUpcEan(double[] runs, int b)
		{
			var digits = new StringBuilder();
			var parity = new StringBuilder();
			var pattern = new StringBuilder("111");
			int left = 0;
			while (left < 6 && ReadDigits(runs, b + 3 + 4 * left, 1, digits, parity, pattern, LookupTables.UpcEanLCodes, LookupTables.UpcEanGCodes))
				left++;
			if (left < 4)
				return null;
			// The module from the first four digits, which every layout has.
			double unit = Sum(runs, b + 3, 16) / 28;
			if (!Guard(runs, b, 3, unit) || !Quiet(runs, b - 1, unit))
				return null;
			int pos = b + 27;
			string name;
			if (left == 6 && Guard(runs, pos, 6, unit) && Quiet(runs, pos + 6, unit))
			{
				// UPC-E: the parity of its six digits gives the number system and the check digit.
				if (!LookupTables.UpcESystemAndCheck.ContainsKey(parity.ToString()))
					return null;
				int value = (int)LookupTables.UpcESystemAndCheck[parity.ToString()];
				digits.Insert(0, value / 10).Append(value % 10);
				pattern.Append("111111");
				name = "UPC-E";
			}
			else
			{
				// EAN-13 and UPC-A have their centre guard after six digits, EAN-8 after four.
				left = left == 6 && Guard(runs, pos, 5, unit) ? 6 : 4;
				pos = b + 3 + 4 * left;
				digits.Length = left;
				parity.Length = left;
				pattern.Length = 3 + 4 * left;
				pattern.Append("11111");
				if (!Guard(runs, pos, 5, unit) || !ReadDigits(runs, pos + 5, left, digits, new StringBuilder(), pattern, LookupTables.UpcEanRCodes)
					|| !Guard(runs, pos + 5 + 4 * left, 3, unit) || !Quiet(runs, pos + 8 + 4 * left, unit))
					return null;
				pattern.Append("111");
				if (left == 4)
				{
					if (parity.ToString() != "LLLL")
						return null;
					name = "EAN-8";
				}
				else
				{
					if (!LookupTables.Ean13FirstDigits.ContainsKey(parity.ToString()))
						return null;
					digits.Insert(0, (int)LookupTables.Ean13FirstDigits[parity.ToString()]);
					name = digits[0] == '0' ? "UPC-A" : "EAN-13";
				}
			}
			string data = digits.ToString();
			string number = name == "UPC-E" ? ExpandUpcE(data) : data;
			int sum = 0;
			for (int i = 0; i < number.Length; i++)
				sum += (number[i] - '0') * ((number.Length - i) % 2 == 0 ? 3 : 1);
			if (sum % 10 != 0)
				return null;
			if (name == "UPC-A" && !ExpandToEAN13)
				data = data.Substring(1);
			else if (name == "UPC-E" && ExpandToEAN13)
				data = "0" + number;
			return new[] { data, name, pattern.ToString() };
		}

		/// <summary>
		/// The 12-digit UPC-A number that an 8-digit UPC-E stands for.
		/// </summary>
		static string ExpandUpcE(string upcE)
		{
			string system = upcE.Substring(0, 1), d = upcE.Substring(1, 6), check = upcE.Substring(7);
			switch (d[5])
			{
				case '0':
				case '1':
				case '2':
					return system + d.Substring(0, 2) + d[5] + "0000" + d.Substring(2, 3) + check;
				case '3':
					return system + d.Substring(0, 3) + "00000" + d.Substring(3, 2) + check;
				case '4':
					return system + d.Substring(0, 4) + "00000" + d[4] + check;
				default:
					return system + d.Substring(0, 5) + "0000" + d[5] + check;
			}
		}

		string[] ReadInterleaved2of5(double[] runs, int b)
		{
			if (b + 3 >= runs.Length)
				return null;
			double narrow = Sum(runs, b, 4) / 4;
			if (!Guard(runs, b, 4, narrow) || !Quiet(runs, b - 1, narrow))
				return null;
			var pattern = new StringBuilder("1111");
			var text = new StringBuilder();
			double pair = 0;
			for (int pos = b + 4; ; pos += 10)
			{
				string stop = NarrowWide(runs, pos, 3, 1);
				if (stop == "211" && text.Length > 0 && Quiet(runs, pos + 3, narrow))
					return new[] { text.ToString(), "Interleaved 2 of 5", pattern.Append(stop).ToString() };
				// The bars carry one digit and the spaces between them the next.
				string bars = NarrowWide(runs, pos, 5, 2), spaces = NarrowWide(runs, pos + 1, 5, 2);
				if (bars == null || spaces == null || !LookupTables.TwoOfFiveDigits.ContainsKey(bars) || !LookupTables.TwoOfFiveDigits.ContainsKey(spaces))
					return null;
				if (pair == 0)
					pair = Sum(runs, pos, 10);
				else if (!Near(Sum(runs, pos, 10), pair))
					return null;
				text.Append((int)LookupTables.TwoOfFiveDigits[bars]).Append((int)LookupTables.TwoOfFiveDigits[spaces]);
				for (int k = 0; k < 5; k++)
					pattern.Append(bars[k]).Append(spaces[k]);
			}
		}

		string[] ReadCode2of5(double[] runs, int b)
		{
			// Start: wide, wide and narrow bars, the spaces narrow like every space of the symbol.
			string start = NarrowWide(runs, b, 6, 1);
			if (start != "212111")
				return null;
			double narrow = runs[b + 4], threshold = (narrow + (runs[b] + runs[b + 2]) / 2) / 2;
			if (!Quiet(runs, b - 1, narrow))
				return null;
			var pattern = new StringBuilder(start);
			var text = new StringBuilder();
			for (int pos = b + 6; ; pos += 10)
			{
				string stop = Split(runs, pos, 5, 1, threshold);
				if (stop == "21112" && text.Length > 0 && Quiet(runs, pos + 5, narrow))
					return new[] { text.ToString(), "Code 2 of 5", pattern.Append(stop).ToString() };
				string digit = Split(runs, pos, 10, 1, threshold);
				string bars = Split(runs, pos, 5, 2, threshold);
				if (digit == null || Split(runs, pos + 1, 5, 2, threshold) != "11111" || !LookupTables.TwoOfFiveDigits.ContainsKey(bars))
					return null;
				text.Append((int)LookupTables.TwoOfFiveDigits[bars]);
				pattern.Append(digit);
			}
		}

		string[] ReadMsi(double[] runs, int b)
		{
			// Start: a wide bar and a narrow space; each bit a bar and a space, one of them wide.
			string start = NarrowWide(runs, b, 2, 1);
			if (start != "21" || !Quiet(runs, b - 1, runs[b + 1]))
				return null;
			double narrow = runs[b + 1], threshold = (runs[b] + narrow) / 2;
			var pattern = new StringBuilder(start);
			var text = new StringBuilder();
			for (int pos = b + 2; ; pos += 8)
			{
				string stop = Split(runs, pos, 3, 1, threshold);
				if (stop == "121" && text.Length > 0 && Quiet(runs, pos + 3, narrow))
					return new[] { text.ToString(), "MSI Plessey", pattern.Append(stop).ToString() };
				string key = Split(runs, pos, 8, 1, threshold);
				if (key == null || !LookupTables.MsiPatterns.ContainsKey(key))
					return null;
				text.Append((int)LookupTables.MsiPatterns[key]);
				pattern.Append(key);
			}
		}

		/// <summary>
		/// Code 93's characters by value; 43 to 46 are its shifts and 47 its start and stop.
		/// </summary>
		const string Code93Characters = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ-. $/+%";

		/// <summary>
		/// Fills LookupTables once, keyed by each character's element widths as in the bar pattern.
		/// </summary>
		static void FillTables()
		{
			if (LookupTables.Code39Patterns != null)
				return;
			// Two of five bars wide, for the digits 1 to 9 and 0: 2 of 5 and the bars of Code 39.
			string[] twoOfFive = { "21112", "12112", "22111", "11212", "21211", "12211", "11122", "21121", "12121", "11221" };
			LookupTables.TwoOfFiveDigits = new Hashtable();
			for (int i = 0; i < 10; i++)
				LookupTables.TwoOfFiveDigits[twoOfFive[i]] = (i + 1) % 10;

			// Code 39: the bars as in 2 of 5, with one wide space at a place that the group of ten
			// sets; $ / + % have narrow bars and three wide spaces.
			LookupTables.Code39Patterns = new Hashtable();
			string[] groups = { "1234567890", "ABCDEFGHIJ", "KLMNOPQRST", "UVWXYZ-. *" };
			for (int g = 0; g < 4; g++)
				for (int i = 0; i < 10; i++)
					LookupTables.Code39Patterns[Interleave(twoOfFive[i], "1111".Remove(g == 3 ? 0 : g + 1, 1).Insert(g == 3 ? 0 : g + 1, "2"))] = groups[g][i];
			string symbols = "%+/$";
			for (int i = 0; i < 4; i++)
				LookupTables.Code39Patterns[Interleave("11111", "2222".Remove(i, 1).Insert(i, "1"))] = symbols[i];

			// Full ASCII: the pair of a shift character and a letter stands for one ASCII character.
			LookupTables.FullAsciiPairs = new Hashtable();
			string percent = "\u001b\u001c\u001d\u001e\u001f;<=>?[\\]^_{|}~\u007f\0@`\u007f\u007f\u007f";
			for (int i = 0; i < 26; i++)
			{
				char letter = (char)('A' + i);
				LookupTables.FullAsciiPairs["$" + letter] = ((char)(i + 1)).ToString();
				LookupTables.FullAsciiPairs["%" + letter] = percent[i].ToString();
				LookupTables.FullAsciiPairs["+" + letter] = char.ToLower(letter).ToString();
				if (i < 15)
					LookupTables.FullAsciiPairs["/" + letter] = ((char)('!' + i)).ToString();
			}
			LookupTables.FullAsciiPairs["/Z"] = ":";

			LookupTables.Code128Patterns = Numbered(
				"212222222122222221121223121322131222122213122312132212221213221312231212112232122132122231113222123122123221223211221132" +
				"221231213212223112312131311222321122321221312212322112322211212123212321232121111323131123131321112313132113132311211313" +
				"231113231311112133112331132131113123113321133121313121211331231131213113213311213131311123311321331121312113312311332111" +
				"314111221411431111111224111422121124121421141122141221112214112412122114122411142112142211241211221114413111241112134111" +
				"111242121142121241114212124112124211411212421112421211212141214121412121111143111341131141114113114311411113411311113141" +
				"114131311141411131211412211214211232", 6);
			LookupTables.Code128Patterns["2331112"] = 106;
			LookupTables.Code93Patterns = Numbered(
				"131112111213111312111411121113121212121311111114131211141111211113211212211311221112221211231111112113112212112311122112" +
				"132111111123111222111321121122131121212112212211211122211221221121222111112122112221122121123111121131311112311211321111" +
				"112131113121211131121221312111311121122211111141", 6);

			// UPC/EAN digits: L from the left half, G its mirror image, and R like L from the right.
			LookupTables.UpcEanLCodes = Numbered("3211222121221411113212311114131212133112", 4);
			LookupTables.UpcEanRCodes = LookupTables.UpcEanLCodes;
			LookupTables.UpcEanGCodes = new Hashtable();
			foreach (DictionaryEntry entry in LookupTables.UpcEanLCodes)
			{
				var mirror = ((string)entry.Key).ToCharArray();
				Array.Reverse(mirror);
				LookupTables.UpcEanGCodes[new string(mirror)] = entry.Value;
			}
			// The parity of EAN-13's left half gives its first digit; that of UPC-E's six digits its
			// check digit, inverted for number system 1 (value 10 + the check digit).
			LookupTables.Ean13FirstDigits = Numbered("LLLLLLLLGLGGLLGGLGLLGGGLLGLLGGLGGLLGLGGGLLLGLGLGLGLGGLLGGLGL", 6);
			LookupTables.UpcESystemAndCheck = new Hashtable();
			foreach (DictionaryEntry entry in Numbered("GGGLLLGGLGLLGGLLGLGGLLLGGLGGLLGLLGGLGLLLGGGLGLGLGLGLLGGLLGLG", 6))
			{
				LookupTables.UpcESystemAndCheck[entry.Key] = entry.Value;
				LookupTables.UpcESystemAndCheck[((string)entry.Key).Replace('L', 'l').Replace('G', 'L').Replace('l', 'G')] = 10 + (int)entry.Value;
			}

			// Codabar and Code 11 characters, 1 for a narrow and 2 for a wide element.
			LookupTables.CodabarPatterns = new Hashtable();
			string codabar = "11111221111221111211222111111121121211112112111121211211122111121121111112211112211121112122121112212121111212121122121121211211121221112221";
			for (int i = 0; i < 20; i++)
				LookupTables.CodabarPatterns[codabar.Substring(7 * i, 7)] = "0123456789-$:/.+ABCD"[i];
			LookupTables.Code11Patterns = new Hashtable();
			string code11 = "111122111212112221111121221211122111112221121211111121111221";
			for (int i = 0; i < 12; i++)
				LookupTables.Code11Patterns[code11.Substring(5 * i, 5)] = "0123456789-*"[i];

			// MSI Plessey: four bits a digit, 0 a narrow bar and a wide space, 1 the reverse.
			LookupTables.MsiPatterns = new Hashtable();
			for (int i = 0; i < 10; i++)
			{
				var key = new StringBuilder();
				for (int bit = 3; bit >= 0; bit--)
					key.Append((i >> bit & 1) == 1 ? "21" : "12");
				LookupTables.MsiPatterns[key.ToString()] = i;
			}
		}

		/// <summary>
		/// Alternates the bars' and the spaces' digits, starting with a bar.
		/// </summary>
		static string Interleave(string bars, string spaces)
		{
			var key = new StringBuilder();
			for (int i = 0; i < bars.Length; i++)
				key.Append(bars[i]).Append(i < spaces.Length ? spaces[i].ToString() : "");
			return key.ToString();
		}

		/// <summary>
		/// A table of the keys that lie len characters apart in the string, valued by their order.
		/// </summary>
		static Hashtable Numbered(string keys, int len)
		{
			var table = new Hashtable();
			for (int i = 0; i * len < keys.Length; i++)
				table[keys.Substring(i * len, len)] = i;
			return table;
		}
	}
}
