/*
 * Creates the colour dialog on first use, and again whenever the stored one is null or disposed,
 * through Create__Instance__. The setter accepts only null: the same instance returns at once, and
 * any other form throws.
 */
using System;

namespace WindowsApplication1.My
{
    internal static partial class MyProject
    {
        internal sealed partial class MyForms
        {
            public ColorPickerDialog m_ColorPickerDialog;

            public ColorPickerDialog ColorPickerDialog
            {
                get
                {
                    m_ColorPickerDialog = Create__Instance__<ColorPickerDialog>(m_ColorPickerDialog);
                    return m_ColorPickerDialog;
                }
                set
                {
                    if (ReferenceEquals(value, m_ColorPickerDialog))
                    {
                        return;
                    }
                    if (value != null)
                    {
                        throw new ArgumentException("Property can only be set to Nothing");
                    }
                    // Setting null disposes the current dialog and clears the field, so the next
                    // get builds a fresh one.
                    Dispose__Instance__<ColorPickerDialog>(ref m_ColorPickerDialog);
                }
            }
        }
    }
}
