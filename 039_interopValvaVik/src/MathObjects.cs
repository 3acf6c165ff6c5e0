namespace interop.ValvaVik
{
	using System;

	/// <summary>
	/// Stand-in for the host's math objects that the parts create with New (ZMathPoint,
	/// ZMathVector, ZMathMatrix, ZRayTestContext). In the host these are COM classes; there is no
	/// COM here, so each coclass interface names one of these managed classes, which do the
	/// arithmetic themselves. A matrix acts on row vectors, as 016's ICMatrix4d does: a point p
	/// becomes p * M, Data is a double[16] holding the values row by row, and the translation is
	/// row 3 (Data 12, 13 and 14). A new matrix is the identity.
	/// </summary>
	public class ZMathPointClass : ZMathPoint
	{
		public double X { get; set; }

		public double Y { get; set; }

		public double Z { get; set; }

		public ZMathPoint Copy()
		{
			return new ZMathPointClass { X = X, Y = Y, Z = Z };
		}

		public void TransformBy(IZMathMatrix piMatrix)
		{
			double x = X, y = Y, z = Z;
			ZMathMatrixClass.Apply(piMatrix, 1, ref x, ref y, ref z);
			X = x; Y = y; Z = z;
		}
	}

	public class ZMathVectorClass : ZMathVector
	{
		public double X { get; set; }

		public double Y { get; set; }

		public double Z { get; set; }

		public ZMathVector Copy()
		{
			return new ZMathVectorClass { X = X, Y = Y, Z = Z };
		}

		/// <summary>
		/// A vector has no position, so the translation row does not move it.
		/// </summary>
		public void TransformBy(IZMathMatrix piMatrix)
		{
			double x = X, y = Y, z = Z;
			ZMathMatrixClass.Apply(piMatrix, 0, ref x, ref y, ref z);
			X = x; Y = y; Z = z;
		}
	}

	public class ZMathMatrixClass : ZMathMatrix
	{
		private double[] m = { 1, 0, 0, 0, 0, 1, 0, 0, 0, 0, 1, 0, 0, 0, 0, 1 };

		public object Data
		{
			get { return m.Clone(); }
		}

		public void GetTranslation(out double pdX, out double pdY, out double pdZ)
		{
			pdX = m[12]; pdY = m[13]; pdZ = m[14];
		}

		public void SetTranslation(double dX, double dY, double dZ)
		{
			m[12] = dX; m[13] = dY; m[14] = dZ;
		}

		/// <summary>
		/// This matrix becomes this * piMatrix: a point moved by the result is moved by this
		/// matrix first, then by piMatrix.
		/// </summary>
		public void MultiplyBy(IZMathMatrix piMatrix)
		{
			double[] b = (double[])piMatrix.Data, r = new double[16];
			for (int i = 0; i < 4; i++)
				for (int j = 0; j < 4; j++)
					for (int k = 0; k < 4; k++)
						r[i * 4 + j] += m[i * 4 + k] * b[k * 4 + j];
			m = r;
		}

		/// <summary>
		/// Gauss-Jordan elimination with partial pivoting; a singular matrix is an error, as the
		/// host's failed call would be.
		/// </summary>
		public void Invert()
		{
			double[] a = (double[])m.Clone(), inv = { 1, 0, 0, 0, 0, 1, 0, 0, 0, 0, 1, 0, 0, 0, 0, 1 };
			for (int c = 0; c < 4; c++)
			{
				int p = c;
				for (int r = c + 1; r < 4; r++)
					if (Math.Abs(a[r * 4 + c]) > Math.Abs(a[p * 4 + c])) p = r;
				if (Math.Abs(a[p * 4 + c]) < 1e-12)
					throw new InvalidOperationException("The matrix cannot be inverted.");
				for (int k = 0; k < 4; k++)
				{
					double t = a[c * 4 + k]; a[c * 4 + k] = a[p * 4 + k]; a[p * 4 + k] = t;
					t = inv[c * 4 + k]; inv[c * 4 + k] = inv[p * 4 + k]; inv[p * 4 + k] = t;
				}
				double d = a[c * 4 + c];
				for (int k = 0; k < 4; k++) { a[c * 4 + k] /= d; inv[c * 4 + k] /= d; }
				for (int r = 0; r < 4; r++)
				{
					if (r == c) continue;
					double f = a[r * 4 + c];
					for (int k = 0; k < 4; k++) { a[r * 4 + k] -= f * a[c * 4 + k]; inv[r * 4 + k] -= f * inv[c * 4 + k]; }
				}
			}
			m = inv;
		}

		/// <summary>
		/// The rotation of the upper 3 x 3 part as an angle in radians (0 to pi) about a unit axis.
		/// With no rotation the axis is Z.
		/// </summary>
		public void GetRotationAngleAxis(out double pdAngle, out IZMathVector ppiAxis)
		{
			double c = Math.Max(-1, Math.Min(1, (m[0] + m[5] + m[10] - 1) / 2));
			pdAngle = Math.Acos(c);
			double x = m[6] - m[9], y = m[8] - m[2], z = m[1] - m[4];
			double len = Math.Sqrt(x * x + y * y + z * z);
			if (len < 1e-9 && pdAngle > Math.PI / 2)
			{
				// A half turn: the symmetric part gives the axis up to its sign.
				x = Math.Sqrt(Math.Max(0, (m[0] + 1) / 2));
				y = Math.Sqrt(Math.Max(0, (m[5] + 1) / 2));
				z = Math.Sqrt(Math.Max(0, (m[10] + 1) / 2));
				if (x > 1e-9) { if (m[1] < 0) y = -y; if (m[2] < 0) z = -z; }
				else if (y > 1e-9 && m[6] < 0) z = -z;
				len = Math.Sqrt(x * x + y * y + z * z);
			}
			if (len < 1e-9) { x = 0; y = 0; z = 1; len = 1; }
			ppiAxis = new ZMathVectorClass { X = x / len, Y = y / len, Z = z / len };
		}

		/// <summary>
		/// Moves the row vector (x, y, z, w) by the matrix; w is 1 for a point and 0 for a vector.
		/// </summary>
		internal static void Apply(IZMathMatrix piMatrix, double w, ref double x, ref double y, ref double z)
		{
			double[] b = (double[])piMatrix.Data;
			double nx = x * b[0] + y * b[4] + z * b[8] + w * b[12];
			double ny = x * b[1] + y * b[5] + z * b[9] + w * b[13];
			double nz = x * b[2] + y * b[6] + z * b[10] + w * b[14];
			x = nx; y = ny; z = nz;
		}
	}

	public class ZRayTestContextClass : ZRayTestContext
	{
		public IZMathPoint RayPoint { get; set; }

		public IZMathVector RayDirection { get; set; }

		public double RayRadius { get; set; }

		public int MaxHitNumber { get; set; }

		public eZRayTestRequestTypes RayTestRequestTypes { get; set; }
	}
}
