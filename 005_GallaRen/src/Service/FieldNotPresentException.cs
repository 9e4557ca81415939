/*
 * Signals that a received service object lacks a requested field.
 */
using System;

namespace GallaRen.Service
{
	public class FieldNotPresentException : ApplicationException
	{
		public FieldNotPresentException()
			: base()
		{
		}
	}
}
