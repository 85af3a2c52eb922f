namespace Torribex.DataLibrary.ObjModel {
    /// <summary>
    /// Enumeration of all valid .obj instructions.
    /// </summary>
    public enum ModelObjInstruction {
        /// <summary>
        /// An unknown instruction.
        /// </summary>
        unknown,
        /// <summary>
        /// unknown is 0, so default(ModelObjInstruction) and any unmatched value are unknown. Do
        /// not reorder these members, because their numeric values follow declaration order.
        /// </summary>
        call,
        scmp,
        csh,
        v,
        vt,
        vn,
        vp,
        /// <summary>
        /// Curve and surface statements such as deg, bmat and step apply to the free-form type
        /// named by cstype. The allowed cstype values are listed in ModeObjCstype.
        /// </summary>
        cstype,
        deg,
        bmat,
        step,
        p,
        l,
        f,
        curv,
        curv2,
        surf,
        parm,
        trim,
        hole,
        scrv,
        sp,
        end,
        con,
        g,
        s,
        mg,
        o,
        bevel,
        c_interp,
        d_interp,
        lod,
        maplib,
        mtllib,
        usemap,
        usemtl,
        shadow_obj,
        trace_obj,
        ctech,
        stech,
        bsp,
        bzp,
        cdc,
        cdp,
        res
    }
    /// <summary>
    /// Enumeration of all valid .obj cstype mode
    /// </summary>
    public enum ModeObjCstype {
        /// <summary>
        /// No type specified.
        /// </summary>
        none,
        /// <summary>
        /// A B-matrix(basis) in which the user defines the type of matching
        /// to perform to define the curve or surface. A matrix define four
        /// user-defined control points.
        /// </summary>
        bmatrix,
        /// <summary>
        /// Bézier curve or surface.
        /// </summary>
        bezier,
        /// <summary>
        /// B-Spline curve or surface. 
        /// </summary>
        bspline,
        /// <summary>
        /// Cardinal-spline curve or surface (piecewise continuity and pre- and post-points).
        /// </summary>
        cardinal,
        /// <summary>
        /// Taylor series for a curve or surface (matches function and its vertices to two places).
        /// </summary>
        taylor
    }
}
