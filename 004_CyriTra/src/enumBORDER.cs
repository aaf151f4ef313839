namespace CyriTra
{
    using System;
    using System.Runtime.InteropServices;

    /// <summary>
    /// Numeric values cross COM and must stay fixed; renumbering would change borders drawn.
    /// </summary>
    [Guid("518B97E9-C219-468B-8A52-8DCA88CCB4F1")]
    public enum enumBORDER
    {
        No_Border = 0,
        Thin_Solid = 1,
        Thin_Dash = 2,
        Thin_Dot = 3,
        Thick_Solid = 4,
        Thick_Dash = 5,
        Thick_Dot = 6,
        /// <summary>
        /// Only rounded style; values continue upward with no gaps from zero.
        /// </summary>
        Thin_Rd_Solid = 7
    }
}
