/*
 * Declares an internal subclass whose only constructor forwards an integer and a string unchanged
 * to its base constructor.
 */
namespace nsoftware.core {
internal class CodedMessage : iph81ci {
public CodedMessage(int m, string s) : base (m, s) {}}}
