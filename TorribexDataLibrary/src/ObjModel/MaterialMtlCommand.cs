using System;
using System.Linq;
using System.Collections.ObjectModel;

namespace Torribex.DataLibrary.ObjModel {
    /// <summary>
    /// http://en.wikipedia.org/wiki/Wavefront_.obj_file
    /// Represents a mtl instruction.
    /// </summary>
    public class MaterialMtlCommand {
        internal static char[] Comment = { '#' };
        internal static char[] WhiteSpace = { ' ', '\t' };
        internal static String[] NewLine = { "\n", "\r" };

        /// <summary>
        /// The instruction the command represents.
        /// </summary>
        public MaterialMtlInstruction Instruction {
            get {
                // Commands is ordered exactly like MaterialMtlInstruction without its leading
                // unknown, so index + 1 is the enum value. A keyword that is not listed gives -1 +
                // 1 = 0, which is unknown. For example, "Kd" lowercases to "kd" at index 2, giving
                // 3, which is Kd.
                return (MaterialMtlInstruction)(1 + Array.IndexOf(Commands, this.Name.ToLower()));
            }
            set {
                // The enum name, such as "Kd" or "map_Ka", is stored as written. The getter
                // lowercases Name before the lookup, so a value set here always reads back as the
                // same instruction.
                this.Name = value.ToString();
            }
        }
        /// <summary>
        /// The order must stay in step with MaterialMtlInstruction. Inserting, removing or
        /// reordering an entry shifts every instruction that follows it. Entries must be lowercase,
        /// because lookups lowercase Name first.
        /// </summary>
        internal static String[] Commands = {
            "newmtl",
            "ka",
            "kd",
            "ks",
            "tf",
            "illum",
            "d",
            "ns",
            "sharpness",
            "ni",
            "map_ka",
            "map_kd",
            "map_ks",
            "map_ns",
            "map_d",
            "map_aat",
            "disp",
            "decal",
            "bump",
            "refl",
            "tr"
        };
        /// <summary>
        /// The order must stay in step with MaterialMtlTextureOptions without its leading none,
        /// because the option loops cast index + 1. An unlisted token maps to 0 (none) and is
        /// rejected. Matching is exact and case-sensitive.
        /// </summary>
        internal static String[] TextureOptions = {
            "-bm",
            "-blendu",
            "-blendv",
            "-boost",
            "-cc",
            "-imfchan",
            "-clamp",
            "-mm",
            "-o",
            "-s",
            "-t",
            "-texres",
        };
        internal static String[] Channels = {
            "r",
            "g",
            "b",
            "m",
            "l",
            "z",
        };
        internal static String[] ReflectionType = {
            "sphere",
            "cube_top",
            "cube_bottom",
            "cube_front",
            "cube_back",
            "cube_left",
            "cube_right"
        };
        /// <summary>
        /// The keyword of the instruction
        /// </summary>
        public String Name { get; set; }
        /// <summary>
        /// All the arguments of the command, split on whitespace
        /// </summary>
        public ReadOnlyCollection<String> Arguments {
            get {
                // The collection is rebuilt from ArgumentString on every read. Runs of spaces or
                // tabs count as one separator, and no empty entries are returned. Cache the result
                // in a local when it is used more than once, as IsArgumentsValid does.
                return new ReadOnlyCollection<String>(this.ArgumentString.Split(WhiteSpace, StringSplitOptions.RemoveEmptyEntries));
            }
        }
        /// <summary>
        /// All the arguments of the command
        /// </summary>
        public String ArgumentString { get; set; }
        /// <summary>
        /// The line from which the command is assembled
        /// </summary>
        public String Line {
            get {
                // A space is always inserted, so a command without arguments yields "name " with a
                // trailing space. Assigning that back through the setter gives the same Name and
                // an empty ArgumentString.
                return this.Name + " " + this.ArgumentString;
            }
            set {
                // Parsing goes through the same FromLine as the constructor, so a line that is
                // assigned and one that is constructed end in the same state.
                String Name, ArgumentString;
                FromLine(value, out Name, out ArgumentString);
                this.Name = Name;
                this.ArgumentString = ArgumentString;
            }
        }
        /// <summary>
        /// Whether the keyword is a known instruction
        /// </summary>
        public bool IsNameValid {
            get {
                // The lookup is case-insensitive through ToLower. An empty Name is never valid.
                return Array.IndexOf(Commands, this.Name.ToLower()) != -1;
            }
        }
        /// <summary>
        /// Initializes a blank Mtl Command
        /// </summary>
        public MaterialMtlCommand() {
            // Empty strings rather than null are used so that Instruction, Arguments and Line can
            // be read on a blank command without a null check.
            this.Name = "";
            this.ArgumentString = "";
        }
        /// <summary>
        /// Initializes a Mtl Command from a .mtl line
        /// </summary>
        /// <param name="line"></param>
        public MaterialMtlCommand(String line) {
            String Name, ArgumentString;
            FromLine(line, out Name, out ArgumentString);
            this.Name = Name;
            this.ArgumentString = ArgumentString;
        }
        /// <summary>
        /// The line is split at the first space or tab. Name is lowercased and everything after
        /// that character becomes ArgumentString. For example, "Kd 1 0 0" gives "kd" and "1 0 0". A
        /// line with no space or tab gives the whole line as Name and "" as ArgumentString. An empty
        /// or comment-only line gives "" for both.
        /// </summary>
        internal static void FromLine(String line, out String Name, out String ArgumentString) {
            line = CleanLine(line);
            int split = line.IndexOfAny(WhiteSpace);
            if (split == -1) {
                split = line.Length;
            }
            Name = line.Substring(0, split).ToLower();
            // When the line ends at the split point, there are no arguments. Otherwise the
            // character at split is the space or tab and is skipped by the + 1.
            if (line.Length > split) {
                ArgumentString = line.Substring(split + 1, line.Length - split - 1);
            } else {
                ArgumentString = "";
            }
        }
        private static String CleanLine(String line) {
            for (int i = 0; i < NewLine.Length; i++) {
                line = line.Replace(NewLine[i], "");
            }
            // Everything from the first '#' onward is a comment. A line that starts with '#'
            // leaves an empty string.
            line = line.Split(Comment)[0];
            line = line.Trim();
            return line;
        }
        /// <summary>
        /// Validates the format of the arguments string.
        /// </summary>
        /// <returns></returns>
        public bool IsArgumentsValid() {
            ReadOnlyCollection<string> arguments = this.Arguments;
            switch (this.Instruction) {
                case MaterialMtlInstruction.newmtl:
                    /*
                     * usage: newmtl material_name
                     * mode : both
                     */
                    if (arguments.Count != 1) return false;
                    return true;
                case MaterialMtlInstruction.Ka:
                case MaterialMtlInstruction.Kd:
                case MaterialMtlInstruction.Ks:
                case MaterialMtlInstruction.Tf:
                    /*
                     * usage: Ka spectral file.rfl [factor]
                     *        Ka xyz x y z
                     *        Ka r g b
                     * mode : s
                     */
                    if (arguments.Count < 1) return false;
                    // The first token chooses the form. "spectral" takes a file and an optional
                    // float factor, so it has 2 or 3 tokens. "xyz" is followed by float values.
                    // Any other first token is treated as a plain float colour of 1 or 3 values.
                    if (arguments[0] == "spectral") {
                        if (arguments.Count != 2 && arguments.Count != 3) return false;
                        if (arguments.Count == 3 && !IsFloat(arguments[2])) return false;
                    } else if (arguments[0] == "xyz") {
                        if (arguments.Count != 2 && arguments.Count != 4) return false;
                        if (!AllFloats(arguments, 1)) return false;
                    } else {
                        if (arguments.Count != 1 && arguments.Count != 3) return false;
                        if (!AllFloats(arguments)) return false;
                    }
                    return true;
                case MaterialMtlInstruction.illum:
                    /*
                     * usage: illum <illum_model>
                     * mode : m
                     */
                    if (arguments.Count != 1) return false;
                    if (!IsInteger(arguments[0])) return false;
                    return true;
                case MaterialMtlInstruction.d:
                case MaterialMtlInstruction.tr:
                    /*
                     * usage: d [-halo] <factor>
                     *        tr [-halo] <factor>
                     * mode : m
                     */
                    if (arguments.Count != 1 && arguments.Count != 2) return false;
                    // "-halo" is accepted only in front of the factor. The factor is always the
                    // last token, in both the 1-token and 2-token forms.
                    if (arguments.Count == 2 && arguments[0] != "-halo") return false;
                    if (!IsFloat(arguments[arguments.Count - 1])) return false;
                    return true;
                case MaterialMtlInstruction.Ns:
                    /*
                     * usage: Ns value
                     * mode : m
                     */
                    if (arguments.Count != 1) return false;
                    if (!IsFloat(arguments[0])) return false;
                    return true;
                case MaterialMtlInstruction.sharpness:
                    /*
                     * usage: sharpness <value>
                     * mode : me
                     */
                    if (arguments.Count != 1) return false;
                    if (!IsInteger(arguments[0])) return false;
                    return true;
                case MaterialMtlInstruction.Ni:
                    /*
                     * usage: Ni optical_density
                     * mode : me
                     */
                    if (arguments.Count != 1) return false;
                    if (!IsFloat(arguments[0])) return false;
                    return true;
                case MaterialMtlInstruction.map_Ka:
                case MaterialMtlInstruction.map_Kd:
                case MaterialMtlInstruction.map_Ks:
                    /*
                     * usage: map_Ka [-options args] file
                     *        map_Kd [-options args] file
                     *        map_Ks [-options args] file
                     * mode : m
                     * options
                        -blendu on | off
                            Turns horizontal texture blending on or off (default is on).
                        -blendv on | off
                            Turns vertical texture blending on or off (default is on).
                        -cc on | off
                            Turns color correction on or off (default is off).
                        -clamp on | off
                            Only render texels in the clamped 0-1 range (default is off).
                            When clamp is off, only the integer part of the texture coordinate is used.
                            When clamp is on, any texel values outside the 0-1 range are clamped to 0 or 1.
                        -mm base gain
                            Modify the range over which scalar or color texture values (from the texture file) can vary.
                            base is a float that specifies the minimum range value (default is 0).
                            gain is a float that specifies the maximum range value (default is 1).
                        -o u v w
                            Offset the position of the texture map on the resulting pixel.
                            u specifies the offset in the horizontal direction.
                            v specifies the offset in the vertical direction.
                            w specifies the offset in the depth direction.
                            Values are floats and are assumed to be 0 if not specified.
                        -s u v w
                            Scale the size of the texture pattern on the resulting pixel.
                            u specifies the scale in the horizontal direction.
                            v specifies the scale in the vertical direction.
                            w specifies the scale in the depth direction.
                            Values are floats and are assumed to be 1 if not specified.
                        -t u v w
                            Turbulence changes the apparent appearance of procedural textures.
                            u is turbulence in the horizontal direction.
                            v is turbulence in the vertical direction.
                            w is turbulence in the depth direction.
                            Turbulence values are floats and the default is 0 (no turbulence) if not specified.
                        -texres value
                            Create a texture file of a resolution specified by value if one does not already exist.
                            Resolution specified must be a power of two (e.g., 64).
                            The created texture file is a MIP-mapped image so the file size will be 33% larger than the specified resolution.
                            The filenames of the created files is the base map name followed by "mipmap.res" where res is the resolution.
                            e.g. texture.mipmap.512
                        -boost mip_sharpness
                            boost: "Boost mip-map sharpness".
                     */
                    if (arguments.Count < 1) return false;
                    for (int i = 0; i < arguments.Count - 1; i++) {
                        // The last argument is never read as an option because it is the file
                        // name. Each option checks that its own values and the trailing file are
                        // still present before it reads them.
                        MaterialMtlTextureOptions option = (MaterialMtlTextureOptions)(Array.IndexOf(TextureOptions, arguments[i]) + 1);
                        switch (option) {
                            case MaterialMtlTextureOptions.blendu:
                            case MaterialMtlTextureOptions.blendv:
                            case MaterialMtlTextureOptions.cc:
                            case MaterialMtlTextureOptions.clamp:
                                // An option with one value needs the option, the value and the
                                // file, which is 3 tokens from i. -mm below needs 4 tokens, and
                                // -o, -s and -t need 5.
                                if (arguments.Count - i < 3) return false;
                                if (arguments[i + 1] != "on" && arguments[i + 1] != "off") return false;
                                i += 1;
                                break;
                            case MaterialMtlTextureOptions.mm:
                                if (arguments.Count - i < 4) return false;
                                if (!AllFloats(arguments, i + 1, i + 3)) return false;
                                i += 2;
                                break;
                            case MaterialMtlTextureOptions.o:
                            case MaterialMtlTextureOptions.s:
                            case MaterialMtlTextureOptions.t:
                                if (arguments.Count - i < 5) return false;
                                if (!AllFloats(arguments, i + 1, i + 4)) return false;
                                i += 3;
                                break;
                            case MaterialMtlTextureOptions.boost:
                            case MaterialMtlTextureOptions.texres:
                                if (arguments.Count - i < 3) return false;
                                if (!IsFloat(arguments[i + 1])) return false;
                                i += 1;
                                break;
                            default:
                                return false;
                        }
                    }
                    return true;
                case MaterialMtlInstruction.map_Ns:
                    /*
                     * usage: map_Ns [options] file
                     * mode : m
                     * options:
                        -blendu on | off
                            Turns horizontal texture blending on or off (default is on).
                        -blendv on | off
                            Turns vertical texture blending on or off (default is on).
                        -clamp on | off
                            Turns texture clamping on or off (default is off).
                        -imfchan r | g | b | m | l | z
                            Specifies the channel of the image file used to create a scalar or bump texture.
                            r - red channel
                            g - green channel
                            b - blue channel
                            m - matte channel
                            l - luminance channel
                            z - z depth channel
                        -mm base gain
                            Modifies the range over which scalar or color texture values (from the texture file) may vary.
                            base is a float that specifies the minimum range value (default is 0).
                            gain is a float that specifies the maximum range value (default is 1).
                        -o u v w
                            Offsets the position of the texture map on the resulting pixel.
                            u specifies the offset in the horizontal direction.
                            v specifies the offset in the vertical direction.
                            w specifies the offset in the depth direction.
                            Values are floats and are assumed to be 0 if not specified.
                        -s u v w
                            Scales the size of the texture pattern on the resulting pixel.
                            u specifies the scale in the horizontal direction.
                            v specifies the scale in the vertical direction.
                            w specifies the scale in the depth direction.
                            Values are floats and are assumed to be 1 if not specified.
                        -t u v w
                            Turbulence changes the apparent appearance of procedural textures.
                            u is turbulence in the horizontal direction.
                            v is turbulence in the vertical direction.
                            w is turbulence in the depth direction.
                            Turbulence values are floats and the default is 0 (no turbulence) if not specified.
                        -texres value
                            Creates a texture file of a resolution specified by value if one does not already exist.
                            Resolution specified must be a power of two (e.g., 64).
                            The created texture file is a MIP-mapped image so the file size will be 33% larger than the specified resolution.
                            The filenames of the created files is the base map name followed by "mipmap.res" where res is the resolution.
                            e.g. texture.mipmap.512
                     */
                case MaterialMtlInstruction.map_d:
                case MaterialMtlInstruction.disp:
                case MaterialMtlInstruction.decal:
                    if (arguments.Count < 1) return false;
                    // This option set adds -imfchan, whose value must be one of the Channels
                    // letters. -cc and -boost are not accepted here.
                    for (int i = 0; i < arguments.Count - 1; i++) {
                        MaterialMtlTextureOptions option = (MaterialMtlTextureOptions)(Array.IndexOf(TextureOptions, arguments[i]) + 1);
                        switch (option) {
                            case MaterialMtlTextureOptions.blendu:
                            case MaterialMtlTextureOptions.blendv:
                            case MaterialMtlTextureOptions.clamp:
                                if (arguments.Count - i < 3) return false;
                                if (arguments[i + 1] != "on" && arguments[i + 1] != "off") return false;
                                i += 1;
                                break;
                            // The channel letter is matched exactly, so an uppercase letter such
                            // as "R" is rejected.
                            case MaterialMtlTextureOptions.imfchan:
                                if (arguments.Count - i < 3) return false;
                                if (Array.IndexOf(Channels, arguments[i + 1]) == -1) return false;
                                i += 1;
                                break;
                            case MaterialMtlTextureOptions.mm:
                                if (arguments.Count - i < 4) return false;
                                if (!AllFloats(arguments, i + 1, i + 3)) return false;
                                i += 2;
                                break;
                            case MaterialMtlTextureOptions.o:
                            case MaterialMtlTextureOptions.s:
                            case MaterialMtlTextureOptions.t:
                                if (arguments.Count - i < 5) return false;
                                if (!AllFloats(arguments, i + 1, i + 4)) return false;
                                i += 3;
                                break;
                            case MaterialMtlTextureOptions.texres:
                                if (arguments.Count - i < 3) return false;
                                if (!IsFloat(arguments[i + 1])) return false;
                                i += 1;
                                break;
                            default:
                                return false;
                        }
                    }
                    return true;
                case MaterialMtlInstruction.map_aat:
                    /*
                     * usage: map_aat on | off
                     * notes: anti aliasing
                     * mode : m
                     */
                    if (arguments.Count != 1) return false;
                    return arguments[0] == "on" || arguments[0] == "off";
                case MaterialMtlInstruction.bump:
                    /*
                     * usage: bump [options] file
                     * mode : m
                     * options:
                        -blendu on | off
                            Turns horizontal texture blending on or off (default is on).
                        -blendv on | off
                            Turns vertical texture blending on or off (default is on).
                        -clamp on | off
                            Turns texture clamping on or off (default is off).
                        -imfchan r | g | b | m | l | z
                            Specifies the channel of the image file used to create a scalar or bump texture.
                            r - red channel
                            g - green channel
                            b - blue channel
                            m - matte channel
                            l - luminance channel
                            z - z depth channel
                        -bm mult
                            Modifies the range of bump map values.
                            The -bm option can be used only with the bump (map_bump) statement to do bump mapping.
                            mult is an optional float multiplier that multiplies the bump map values in the range between 0.0 to 1.0-.
                        -mm base gain
                            Modifies the range over which scalar or color texture values (from the texture file) may vary.
                            base is a float that specifies the minimum range value (default is 0).
                            gain is a float that specifies the maximum range value (default is 1).
                        -o u v w
                            Offsets the position of the texture map on the resulting pixel.
                            u specifies the offset in the horizontal direction.
                            v specifies the offset in the vertical direction.
                            w specifies the offset in the depth direction.
                            Values are floats and are assumed to be 0 if not specified.
                        -s u v w
                            Scales the size of the texture pattern on the resulting pixel.
                            u specifies the scale in the horizontal direction.
                            v specifies the scale in the vertical direction.
                            w specifies the scale in the depth direction.
                            Values are floats and are assumed to be 1 if not specified.
                        -t u v w
                            Turbulence changes the apparent appearance of procedural textures.
                            u is turbulence in the horizontal direction.
                            v is turbulence in the vertical direction.
                            w is turbulence in the depth direction.
                            Turbulence values are floats and the default is 0 (no turbulence) if not specified.
                        -texres value
                            Creates a texture file of a resolution specified by value if one does not already exist.
                            Resolution specified must be a power of two (e.g., 64).
                            The created texture file is a MIP-mapped image so the file size will be 33% larger than the specified resolution.
                            The filenames of the created files is the base map name followed by "mipmap.res" where res is the resolution.
                            e.g. texture.mipmap.512
                     */
                    if (arguments.Count < 1) return false;
                    for (int i = 0; i < arguments.Count - 1; i++) {
                        MaterialMtlTextureOptions option = (MaterialMtlTextureOptions)(Array.IndexOf(TextureOptions, arguments[i]) + 1);
                        switch (option) {
                            case MaterialMtlTextureOptions.blendu:
                            case MaterialMtlTextureOptions.blendv:
                            case MaterialMtlTextureOptions.clamp:
                                if (arguments.Count - i < 3) return false;
                                if (arguments[i + 1] != "on" && arguments[i + 1] != "off") return false;
                                i += 1;
                                break;
                            case MaterialMtlTextureOptions.imfchan:
                                if (arguments.Count - i < 3) return false;
                                if (Array.IndexOf(Channels, arguments[i + 1]) == -1) return false;
                                i += 1;
                                break;
                            case MaterialMtlTextureOptions.mm:
                                if (arguments.Count - i < 4) return false;
                                if (!AllFloats(arguments, i + 1, i + 3)) return false;
                                i += 2;
                                break;
                            case MaterialMtlTextureOptions.o:
                            case MaterialMtlTextureOptions.s:
                            case MaterialMtlTextureOptions.t:
                                if (arguments.Count - i < 5) return false;
                                if (!AllFloats(arguments, i + 1, i + 4)) return false;
                                i += 3;
                                break;
                            // -bm is accepted only for bump. Like -texres, it takes a single float
                            // value.
                            case MaterialMtlTextureOptions.bm:
                            case MaterialMtlTextureOptions.texres:
                                if (arguments.Count - i < 3) return false;
                                if (!IsFloat(arguments[i + 1])) return false;
                                i += 1;
                                break;
                            default:
                                return false;
                        }
                    }
                    return true;
                case MaterialMtlInstruction.refl:
                    /*
                     * usage: refl -type sphere|cube_*|[other shapes] [options] file
                     * mode : m
                     * options:
                        -blendu on | off
                            Turns horizontal texture blending on or off (default is on).
                        -blendv on | off
                            Turns vertical texture blending on or off (default is on).
                        -cc on | off
                            Turns color correction on or off (default is off).
                        -clamp on | off
                            Only render texels in the clamped 0-1 range (default is off).
                            When clamp is off, only the integer part of the texture coordinate is used.
                            When clamp is on, any texel values outside the 0-1 range are clamped to 0 or 1.
                        -mm base gain
                            Modify the range over which scalar or color texture values (from the texture file) can vary.
                            base is a float that specifies the minimum range value (default is 0).
                            gain is a float that specifies the maximum range value (default is 1).
                        -o u v w
                            Offset the position of the texture map on the resulting pixel.
                            u specifies the offset in the horizontal direction.
                            v specifies the offset in the vertical direction.
                            w specifies the offset in the depth direction.
                            Values are floats and are assumed to be 0 if not specified.
                        -s u v w
                            Scale the size of the texture pattern on the resulting pixel.
                            u specifies the scale in the horizontal direction.
                            v specifies the scale in the vertical direction.
                            w specifies the scale in the depth direction.
                            Values are floats and are assumed to be 1 if not specified.
                        -t u v w
                            Turbulence changes the apparent appearance of procedural textures.
                            u is turbulence in the horizontal direction.
                            v is turbulence in the vertical direction.
                            w is turbulence in the depth direction.
                            Turbulence values are floats and the default is 0 (no turbulence) if not specified.
                        -texres value
                            Create a texture file of a resolution specified by value if one does not already exist.
                            Resolution specified must be a power of two (e.g., 64).
                            The created texture file is a MIP-mapped image so the file size will be 33% larger than the specified resolution.
                            The filenames of the created files is the base map name followed by "mipmap.res" where res is the resolution.
                            e.g. texture.mipmap.512
                     */
                    if (arguments.Count < 3) return false;
                    // refl must start with "-type" and a shape from ReflectionType. Texture
                    // options are therefore only scanned from index 2, and at least 3 tokens are
                    // required so that a file can follow.
                    if (arguments[0] != "-type") return false;
                    if (Array.IndexOf(ReflectionType, arguments[1]) == -1) return false;
                    // The loop starts after "-type <shape>", and the final token is kept for the
                    // file name.
                    for (int i = 2; i < arguments.Count - 1; i++) {
                        MaterialMtlTextureOptions option = (MaterialMtlTextureOptions)(Array.IndexOf(TextureOptions, arguments[i]) + 1);
                        switch (option) {
                            case MaterialMtlTextureOptions.blendu:
                            case MaterialMtlTextureOptions.blendv:
                            case MaterialMtlTextureOptions.cc:
                            case MaterialMtlTextureOptions.clamp:
                                if (arguments.Count - i < 3) return false;
                                if (arguments[i + 1] != "on" && arguments[i + 1] != "off") return false;
                                i += 1;
                                break;
                            case MaterialMtlTextureOptions.mm:
                                if (arguments.Count - i < 4) return false;
                                if (!AllFloats(arguments, i + 1, i + 3)) return false;
                                i += 2;
                                break;
                            case MaterialMtlTextureOptions.o:
                            case MaterialMtlTextureOptions.s:
                            case MaterialMtlTextureOptions.t:
                                if (arguments.Count - i < 5) return false;
                                if (!AllFloats(arguments, i + 1, i + 4)) return false;
                                i += 3;
                                break;
                            case MaterialMtlTextureOptions.texres:
                                if (arguments.Count - i < 3) return false;
                                if (!IsFloat(arguments[i + 1])) return false;
                                i += 1;
                                break;
                            default:
                                return false;
                        }
                    }
                    return true;
            }
            return false;
        }
        /// <summary>
        /// TryParse uses the current culture. A decimal separator or sign that is valid in one
        /// locale may be rejected in another.
        /// </summary>
        private static bool IsInteger(String value) {
            int temp;
            return int.TryParse(value, out temp);
        }
        private static bool AllIntegers(ReadOnlyCollection<String> values) {
            return AllIntegers(values, 0, values.Count);
        }
        private static bool AllIntegers(ReadOnlyCollection<String> values, int offset) {
            return AllIntegers(values, offset, values.Count);
        }
        /// <summary>
        /// As in AllFloats, count is the end index and not a length.
        /// </summary>
        private static bool AllIntegers(ReadOnlyCollection<String> values, int offset, int count) {
            for (int i = offset; i < count; i++) {
                if (!IsInteger(values[i])) return false;
            }
            return true;
        }
        /// <summary>
        /// The current culture applies here too. In a locale that uses ',' as the decimal
        /// separator, "0.5" may not parse as expected.
        /// </summary>
        private static bool IsFloat(String value) {
            float temp;
            return float.TryParse(value, out temp);
        }
        private static bool AllFloats(ReadOnlyCollection<String> values) {
            return AllFloats(values, 0, values.Count);
        }
        private static bool AllFloats(ReadOnlyCollection<String> values, int offset) {
            return AllFloats(values, offset, values.Count);
        }
        /// <summary>
        /// count is compared directly with i, so it is the end index, not the number of values. For
        /// example, (values, 2, 4) checks indices 2 and 3.
        /// </summary>
        private static bool AllFloats(ReadOnlyCollection<String> values, int offset, int count) {
            for (int i = offset; i < count; i++) {
                if (!IsFloat(values[i])) return false;
            }
            return true;
        }
        /// <summary>
        /// Given a string, returns an array of Mtl Commands, one for each non-empty line, in order.
        /// </summary>
        /// <param name="text"></param>
        /// <returns></returns>
        public static MaterialMtlCommand[] Dissasemble(String text) {
            // The text is split on "\n" and "\r" separately with empty entries removed. A CRLF
            // pair therefore produces no blank entry, and blank lines are dropped.
            Collection<String> lines = new Collection<string>();
            foreach (String line in text.Split(NewLine, StringSplitOptions.RemoveEmptyEntries)) {
                lines.Add(line);
            }
            // Lines made only of whitespace or comments are not blank at this point. Each of them
            // still becomes a command with an empty Name.
            MaterialMtlCommand[] instrs = new MaterialMtlCommand[lines.Count];
            for (int i = 0; i < lines.Count; i++) {
                instrs[i] = new MaterialMtlCommand(lines[i]);
            }
            return instrs;
        }
        /// <summary>
        /// Gets the single line of code the command represents. Same as .Line.
        /// </summary>
        /// <returns></returns>
        public override string ToString() {
            // The result is the rebuilt line, not the original text, so comments and extra
            // whitespace from the source are not kept.
            return this.Line;
        }
    }
    /// <summary>
    /// Enumeration of all valid .mtl instructions.
    /// </summary>
    public enum MaterialMtlInstruction {
        /// <summary>
        /// An unknown instruction.
        /// </summary>
        unknown,
        /// <summary>
        /// unknown is 0, so default(MaterialMtlInstruction) is unknown. Members from here on are
        /// numbered 1 onward in the same order as the Commands array.
        /// </summary>
        newmtl,
        Ka,
        Kd,
        Ks,
        Tf,
        illum,
        d,
        Ns,
        sharpness,
        Ni,
        map_Ka,
        map_Kd,
        map_Ks,
        map_Ns,
        map_d,
        map_aat,
        disp,
        decal,
        bump,
        refl,
        tr
    }
    /// <summary>
    /// Enumeration of all valid arguments for a texture in in a .mtl file.
    /// </summary>
    public enum MaterialMtlTextureOptions {
        /// <summary>
        /// An unknown option.
        /// </summary>
        none,
        /// <summary>
        /// Specifies a bump map multiplier
        /// </summary>
        bm,
        /// <summary>
        /// Turns horizontal texture blending on or off (default is on).
        /// </summary>
        blendu,
        /// <summary>
        /// Turns vertical texture blending on or off (default is on).
        /// </summary>
        blendv,
        /// <summary>
        /// Boost mip-map sharpness.
        /// </summary>
        boost,
        /// <summary>
        /// Color Correction, forces confirmation to some curve.
        /// </summary>
        cc,
        /// <summary>
        /// Specifies the channel of the image file used to create a scalar or bump texture.
        /// r - red channel
        /// g - green channel
        /// b - blue channel
        /// m - matte channel
        /// l - luminance channel
        /// z - z depth channel
        /// </summary>
        imfchan,
        /// <summary>
        /// Only render texels in the clamped 0-1 range (default is off).
        /// When clamp is off, only the integer part of the texture coordinate is used.
        /// When clamp is on, any texel values outside the 0-1 range are clamped to 0 or 1.
        /// </summary>
        clamp,
        /// <summary>
        /// Modify the range over which scalar or color texture values (from the texture file) can vary.
        /// base is a float that specifies the minimum range value (default is 0).
        /// gain is a float that specifies the maximum range value (default is 1).
        /// </summary>
        mm,
        /// <summary>
        /// Offset the position of the texture map on the resulting pixel.
        /// u specifies the offset in the horizontal direction.
        /// v specifies the offset in the vertical direction.
        /// w specifies the offset in the depth direction.
        /// Values are floats and are assumed to be 0 if not specified.
        /// </summary>
        o,
        /// <summary>
        /// Scale the size of the texture pattern on the resulting pixel.
        /// u specifies the scale in the horizontal direction.
        /// v specifies the scale in the vertical direction.
        /// w specifies the scale in the depth direction.
        /// Values are floats and are assumed to be 1 if not specified.
        /// </summary>
        s,
        /// <summary>
        /// Turbulence changes the apparent appearance of procedural textures.
        /// u is turbulence in the horizontal direction.
        /// v is turbulence in the vertical direction.
        /// w is turbulence in the depth direction.
        /// Turbulence values are floats and the default is 0 (no turbulence) if not specified.
        /// </summary>
        t,
        /// <summary>
        /// Create a texture file of a resolution specified by value if one does not already exist.
        /// Resolution specified must be a power of two (e.g., 64).
        /// The created texture file is a MIP-mapped image so the file size will be 33% larger than the specified resolution.
        /// The filenames of the created files is the base map name followed by "mipmap.res" where res is the resolution.
        /// e.g. texture.mipmap.512
        /// </summary>
        texres
    }
}
