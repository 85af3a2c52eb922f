using System;
using System.Linq;

namespace Torribex.DataLibrary.ObjModel {
    /// <summary>
    /// Represents an obj instruction; a line is parsed as MaterialMtlCommand parses it.
    /// </summary>
    public class ModelObjCommand {
        /// <summary>
        /// Two entries per ModelObjCstype after none, in the enum's order: the name and its
        /// capitalised form, e.g. "bmatrix", "Bmatrix", "bezier", "Bezier".
        /// </summary>
        internal static String[] CsTypes = Enum.GetNames(typeof(ModelObjCstype)).Skip(1).SelectMany(n => new[] { n, char.ToUpper(n[0]) + n.Substring(1) }).ToArray();
        /// <summary>
        /// The keyword of the instruction
        /// </summary>
        public String Name { get; set; }
        /// <summary>
        /// All the arguments of the command
        /// </summary>
        public String ArgumentString { get; set; }
        /// <summary>
        /// The instruction named by the keyword; unknown for any other word.
        /// </summary>
        public ModelObjInstruction Instruction {
            get {
                return Enum.IsDefined(typeof(ModelObjInstruction), this.Name) ? (ModelObjInstruction)Enum.Parse(typeof(ModelObjInstruction), this.Name) : ModelObjInstruction.unknown;
            }
        }
        /// <summary>
        /// Initializes an Obj Command from a .obj line
        /// </summary>
        public ModelObjCommand(String line) {
            String Name, ArgumentString;
            MaterialMtlCommand.FromLine(line, out Name, out ArgumentString);
            this.Name = Name;
            this.ArgumentString = ArgumentString;
        }
    }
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
        /// named by cstype. The allowed cstype values are listed in ModelObjCstype.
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
    public enum ModelObjCstype {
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
