// Stand-in for tabula-java's command-line jar (tabula-1.0.2-jar-with-dependencies.jar), started by PdfTabula as
// "java -jar tabula-1.0.2-jar-with-dependencies.jar -p PAGE|all [-a top,left,bottom,right] -o OUT.csv IN.pdf".
// It reads the PDF itself (objects, object streams, Flate content streams, fonts with ToUnicode), places each piece of
// text by the text and graphics matrices, groups the pieces into rows by baseline and into columns by the horizontal
// ranges they cover, and writes the table as CSV (one line per row, '\n' ended).
import java.io.ByteArrayOutputStream;
import java.nio.charset.Charset;
import java.nio.charset.StandardCharsets;
import java.nio.file.Files;
import java.nio.file.Paths;
import java.util.*;
import java.util.regex.Matcher;
import java.util.regex.Pattern;
import java.util.zip.Inflater;

public class Tabula {
    // PDF values: Double number, String "/Name" or operator/keyword, byte[] string, Integer reference,
    // List array, Map dictionary (a stream keeps its decoded bytes under the key "data").
    static class Chunk { double x, x2, y, h; String text; }
    static class Font { boolean twoBytes; Map<Integer, String> uni = new HashMap<>(); Map<Integer, Double> widths = new HashMap<>(); }

    byte[] b;
    int pos;
    final Map<Integer, Integer> offsets = new HashMap<>();
    final Map<Integer, Object> objects = new HashMap<>();

    Tabula(byte[] data) { b = data; }

    public static void main(String[] args) throws Exception {
        String pages = "all", out = null, in = null;
        double[] area = null;
        for (int i = 0; i < args.length; i++) {
            if (args[i].equals("-p")) pages = args[++i];
            else if (args[i].equals("-o")) out = args[++i];
            else if (args[i].equals("-a")) {
                String[] a = args[++i].split(",");
                area = new double[4];
                for (int k = 0; k < 4; k++) area[k] = Double.parseDouble(a[k].trim());
            } else in = args[i];
        }
        if (in == null) { System.err.println("usage: -p PAGES [-a top,left,bottom,right] -o OUT.csv IN.pdf"); System.exit(1); }
        Tabula t;
        List<Map> list = new ArrayList<>();
        try {
            t = new Tabula(Files.readAllBytes(Paths.get(in)));
            t.pages(t.catalogPages(), new HashMap<>(), list);
        } catch (Exception e) { System.err.println("Error: " + e); System.exit(1); return; }
        StringBuilder csv = new StringBuilder();
        for (int p = 1; p <= list.size(); p++)
            if (pages.equals("all") || wanted(pages, p)) csv.append(t.table(list.get(p - 1), area));
        byte[] text = csv.toString().getBytes(StandardCharsets.UTF_8);
        if (out == null) System.out.write(text); else Files.write(Paths.get(out), text);
        System.out.flush();
    }

    static boolean wanted(String pages, int p) {
        for (String s : pages.split(",")) {
            String[] r = s.trim().split("-");
            if (p >= Integer.parseInt(r[0]) && p <= Integer.parseInt(r[r.length - 1])) return true;
        }
        return false;
    }

    // ---- objects ----
    Object parse() {
        skip();
        int c = b[pos] & 0xff;
        if (c == '<' && b[pos + 1] == '<') {
            pos += 2;
            Map<String, Object> m = new HashMap<>();
            while (true) {
                skip();
                if (b[pos] == '>') { pos += 2; return m; }
                String k = (String) parse();
                m.put(k.substring(1), parse());
            }
        }
        if (c == '<') {
            ByteArrayOutputStream o = new ByteArrayOutputStream();
            int hi = -1;
            for (pos++; b[pos] != '>'; pos++) {
                int d = Character.digit(b[pos], 16);
                if (d < 0) continue;
                if (hi < 0) hi = d; else { o.write(hi * 16 + d); hi = -1; }
            }
            pos++;
            if (hi >= 0) o.write(hi * 16);
            return o.toByteArray();
        }
        if (c == '[') {
            pos++;
            List<Object> l = new ArrayList<>();
            while (true) {
                skip();
                if (b[pos] == ']') { pos++; return l; }
                l.add(parse());
            }
        }
        if (c == '(') return literal();
        if (c == ']' || c == '>' || c == ')' || c == '{' || c == '}') { pos++; return String.valueOf((char) c); }
        int start = pos++;
        while (pos < b.length && !white(b[pos]) && "()<>[]{}/%".indexOf(b[pos]) < 0) pos++;
        String tok = new String(b, start, pos - start, StandardCharsets.ISO_8859_1);
        if (c == '/') return tok;
        try {
            double n = Double.parseDouble(tok);
            int save = pos;
            Matcher m = REF.matcher(new String(b, pos, Math.min(24, b.length - pos), StandardCharsets.ISO_8859_1));
            if (tok.matches("\\d+") && m.lookingAt()) { pos += m.end(); return Integer.valueOf(tok); }
            pos = save;
            return n;
        } catch (NumberFormatException e) { return tok; }
    }

    static final Pattern REF = Pattern.compile("\\s+\\d+\\s+R(?![A-Za-z0-9])");

    byte[] literal() {
        ByteArrayOutputStream o = new ByteArrayOutputStream();
        int depth = 0;
        for (pos++; ; pos++) {
            int c = b[pos] & 0xff;
            if (c == ')' && depth == 0) { pos++; return o.toByteArray(); }
            if (c == '(') depth++;
            if (c == ')') depth--;
            if (c != '\\') { o.write(c); continue; }
            c = b[++pos] & 0xff;
            int k = "nrtbf".indexOf(c);
            if (k >= 0) o.write("\n\r\t\b\f".charAt(k));
            else if (c >= '0' && c <= '7') {
                int v = 0, n = 0;
                while (n++ < 3 && b[pos] >= '0' && b[pos] <= '7') v = v * 8 + b[pos++] - '0';
                pos--;
                o.write(v);
            } else if (c == '\r' || c == '\n') { if (c == '\r' && b[pos + 1] == '\n') pos++; }
            else o.write(c);
        }
    }

    static boolean white(byte c) { return c == ' ' || c == '\n' || c == '\r' || c == '\t' || c == '\f' || c == 0; }

    void skip() {
        while (pos < b.length) {
            if (b[pos] == '%') while (pos < b.length && b[pos] != '\n' && b[pos] != '\r') pos++;
            else if (white(b[pos])) pos++;
            else return;
        }
    }

    Object get(Object o) {
        if (!(o instanceof Integer)) return o;
        int n = (Integer) o;
        if (objects.containsKey(n)) return objects.get(n);
        if (offsets.isEmpty()) index();
        Integer off = offsets.get(n);
        if (off == null) return null;
        pos = off;
        parse(); parse(); parse(); // "n g obj"
        Object v = parse();
        int save = pos;
        Object kw = pos < b.length ? parse() : null;
        if (v instanceof Map && "stream".equals(kw)) {
            if (b[pos] == '\r') pos++;
            if (b[pos] == '\n') pos++;
            Map<String, Object> d = (Map<String, Object>) v;
            int start = pos;
            Object len = get(d.get("Length"));
            int end = len instanceof Double ? start + ((Double) len).intValue() : -1;
            if (end < start || end > b.length) end = new String(b, StandardCharsets.ISO_8859_1).indexOf("endstream", start);
            d.put("data", decode(d, Arrays.copyOfRange(b, start, end)));
        } else pos = save;
        objects.put(n, v);
        return v;
    }

    void index() {
        Matcher m = Pattern.compile("(?<![0-9])(\\d+)\\s+\\d+\\s+obj\\b").matcher(new String(b, StandardCharsets.ISO_8859_1));
        while (m.find()) offsets.put(Integer.parseInt(m.group(1)), m.start());
        for (Integer n : new ArrayList<>(offsets.keySet())) {
            Object o = get(n);
            if (o instanceof Map && "/ObjStm".equals(((Map) o).get("Type"))) objectStream((Map) o);
        }
    }

    void objectStream(Map s) {
        byte[] keep = b;
        int keepPos = pos;
        b = (byte[]) s.get("data");
        pos = 0;
        int count = ((Double) get(s.get("N"))).intValue(), first = ((Double) get(s.get("First"))).intValue();
        int[] nums = new int[count], offs = new int[count];
        for (int i = 0; i < count; i++) { nums[i] = ((Number) parse()).intValue(); offs[i] = ((Number) parse()).intValue(); }
        for (int i = 0; i < count; i++) {
            pos = first + offs[i];
            if (!objects.containsKey(nums[i]) && !offsets.containsKey(nums[i])) objects.put(nums[i], parse());
        }
        b = keep;
        pos = keepPos;
    }

    byte[] decode(Map d, byte[] data) {
        Object f = get(d.get("Filter"));
        List filters = f instanceof List ? (List) f : f == null ? Collections.emptyList() : Collections.singletonList(f);
        for (Object name : filters) {
            if (!"/FlateDecode".equals(get(name))) return new byte[0];
            Inflater inf = new Inflater();
            inf.setInput(data);
            ByteArrayOutputStream o = new ByteArrayOutputStream();
            byte[] buf = new byte[8192];
            try {
                while (!inf.finished()) {
                    int n = inf.inflate(buf);
                    if (n == 0 && (inf.needsInput() || inf.needsDictionary())) break;
                    o.write(buf, 0, n);
                }
            } catch (java.util.zip.DataFormatException e) { /* keep what was inflated */ }
            data = o.toByteArray();
        }
        return data;
    }

    // ---- pages ----
    Object catalogPages() {
        index();
        for (Integer n : new TreeSet<>(offsets.keySet()))
            if (get(n) instanceof Map && "/Catalog".equals(((Map) get(n)).get("Type"))) return ((Map) get(n)).get("Pages");
        for (Object o : objects.values())
            if (o instanceof Map && "/Catalog".equals(((Map) o).get("Type"))) return ((Map) o).get("Pages");
        throw new IllegalStateException("no catalog");
    }

    void pages(Object node, Map<String, Object> inherited, List<Map> list) {
        Map n = (Map) get(node);
        Map<String, Object> inh = new HashMap<>(inherited);
        for (String k : new String[] {"Resources", "MediaBox"}) if (n.containsKey(k)) inh.put(k, n.get(k));
        if (n.containsKey("Kids")) {
            for (Object kid : (List) get(n.get("Kids"))) pages(kid, inh, list);
        } else {
            Map<String, Object> page = new HashMap<>(n);
            page.putAll(inh);
            list.add(page);
        }
    }

    String table(Map page, double[] area) {
        List<Chunk> chunks = new ArrayList<>();
        Object c = get(page.get("Contents"));
        ByteArrayOutputStream content = new ByteArrayOutputStream();
        for (Object s : c instanceof List ? (List) c : Collections.singletonList(page.get("Contents"))) {
            Map st = (Map) get(s);
            if (st != null) { content.write((byte[]) st.get("data"), 0, ((byte[]) st.get("data")).length); content.write('\n'); }
        }
        Map res = (Map) get(page.get("Resources"));
        Map fonts = res == null ? null : (Map) get(res.get("Font"));
        run(content.toByteArray(), fonts, chunks);

        List box = (List) get(page.get("MediaBox"));
        double top = box == null ? 792 : ((Number) get(box.get(3))).doubleValue();
        List<Chunk> kept = new ArrayList<>();
        for (Chunk k : chunks) {
            double cx = (k.x + k.x2) / 2, cy = top - k.y - k.h / 3;
            if (k.text.trim().isEmpty()) continue;
            if (area == null || (cy >= area[0] && cx >= area[1] && cy <= area[2] && cx <= area[3])) kept.add(k);
        }
        // rows: by baseline, top to bottom
        kept.sort((p, q) -> Double.compare(q.y, p.y));
        List<List<Chunk>> rows = new ArrayList<>();
        for (Chunk k : kept) {
            List<Chunk> last = rows.isEmpty() ? null : rows.get(rows.size() - 1);
            if (last != null && Math.abs(last.get(0).y - k.y) < 0.5 * Math.max(k.h, last.get(0).h)) last.add(k);
            else rows.add(new ArrayList<>(Collections.singletonList(k)));
        }
        // columns: the horizontal ranges covered by text, overlapping ranges joined
        List<double[]> cols = new ArrayList<>();
        kept.sort((p, q) -> Double.compare(p.x, q.x));
        for (Chunk k : kept) {
            double[] last = cols.isEmpty() ? null : cols.get(cols.size() - 1);
            if (last != null && k.x < last[1]) last[1] = Math.max(last[1], k.x2);
            else cols.add(new double[] {k.x, k.x2});
        }
        StringBuilder sb = new StringBuilder();
        for (List<Chunk> row : rows) {
            row.sort((p, q) -> Double.compare(p.x, q.x));
            String[] cells = new String[cols.size()];
            for (Chunk k : row) {
                int i = 0;
                while (i + 1 < cols.size() && k.x >= cols.get(i + 1)[0]) i++;
                cells[i] = cells[i] == null ? k.text.trim() : cells[i] + " " + k.text.trim();
            }
            for (int i = 0; i < cells.length; i++) {
                String v = cells[i] == null ? "" : cells[i];
                if (v.matches("(?s).*[,\"\r\n].*")) v = "\"" + v.replace("\"", "\"\"") + "\"";
                sb.append(i > 0 ? "," : "").append(v);
            }
            sb.append('\n');
        }
        return sb.toString();
    }

    // ---- content stream ----
    static double[] mul(double[] m, double[] n) {
        return new double[] {m[0] * n[0] + m[1] * n[2], m[0] * n[1] + m[1] * n[3], m[2] * n[0] + m[3] * n[2],
            m[2] * n[1] + m[3] * n[3], m[4] * n[0] + m[5] * n[2] + n[4], m[4] * n[1] + m[5] * n[3] + n[5]};
    }

    static final double[] ID = {1, 0, 0, 1, 0, 0};

    Font font(Map fonts, String name) {
        Map f = fonts == null ? null : (Map) get(fonts.get(name.substring(1)));
        Font r = new Font();
        if (f == null) return r;
        r.twoBytes = "/Type0".equals(f.get("Subtype"));
        List w = (List) get(f.get("Widths"));
        if (w != null) {
            int first = ((Number) get(f.get("FirstChar"))).intValue();
            for (int i = 0; i < w.size(); i++) r.widths.put(first + i, ((Number) get(w.get(i))).doubleValue());
        }
        Map cmap = (Map) get(f.get("ToUnicode"));
        if (cmap == null) return r;
        byte[] keep = b;
        int keepPos = pos;
        b = (byte[]) cmap.get("data");
        pos = 0;
        String mode = "";
        List<Object> ops = new ArrayList<>();
        skip();
        while (pos < b.length) {
            Object o = parse();
            skip();
            if (o.equals("beginbfchar") || o.equals("beginbfrange")) { mode = (String) o; ops.clear(); continue; }
            if (o.equals("endbfchar")) for (int i = 0; i + 1 < ops.size(); i += 2) r.uni.put(code(ops.get(i)), utf16(ops.get(i + 1), 0));
            if (o.equals("endbfrange"))
                for (int i = 0; i + 2 < ops.size(); i += 3)
                    for (int k = code(ops.get(i)); k <= code(ops.get(i + 1)); k++) {
                        Object dst = ops.get(i + 2), one = dst instanceof List ? ((List) dst).get(k - code(ops.get(i))) : dst;
                        r.uni.put(k, utf16(one, dst instanceof List ? 0 : k - code(ops.get(i))));
                    }
            ops.add(o);
        }
        b = keep;
        pos = keepPos;
        return r;
    }

    static int code(Object s) { int v = 0; for (byte x : (byte[]) s) v = v * 256 + (x & 0xff); return v; }

    static String utf16(Object s, int add) {
        byte[] d = ((byte[]) s).clone();
        d[d.length - 1] += add;
        return new String(d, StandardCharsets.UTF_16BE);
    }

    void run(byte[] content, Map fonts, List<Chunk> chunks) {
        byte[] keep = b;
        int keepPos = pos;
        b = content;
        pos = 0;
        Deque<double[]> stack = new ArrayDeque<>();
        double[] ctm = ID, tm = ID, tlm = ID;
        double size = 0, leading = 0, tc = 0, tw = 0, th = 1;
        Font font = new Font();
        Map<String, Font> loaded = new HashMap<>();
        List<Object> ops = new ArrayList<>();
        skip();
        while (pos < b.length) {
            Object o = parse();
            skip();
            if (!(o instanceof String) || ((String) o).startsWith("/") || o.equals("true") || o.equals("false") || o.equals("null")) { ops.add(o); continue; }
            String op = (String) o;
            switch (op) {
                case "q": stack.push(ctm); break;
                case "Q": if (!stack.isEmpty()) ctm = stack.pop(); break;
                case "cm": ctm = mul(nums(ops, 6), ctm); break;
                case "BT": tm = tlm = ID; break;
                case "Tf": {
                    String name = (String) ops.get(0);
                    font = loaded.computeIfAbsent(name, k -> font(fonts, k));
                    size = ((Number) ops.get(1)).doubleValue();
                    break;
                }
                case "TL": leading = num(ops, 0); break;
                case "Tc": tc = num(ops, 0); break;
                case "Tw": tw = num(ops, 0); break;
                case "Tz": th = num(ops, 0) / 100; break;
                case "TD": leading = -num(ops, 1); // fall through
                case "Td": tm = tlm = mul(new double[] {1, 0, 0, 1, num(ops, 0), num(ops, 1)}, tlm); break;
                case "Tm": tm = tlm = nums(ops, 6); break;
                case "T*": tm = tlm = mul(new double[] {1, 0, 0, 1, 0, -leading}, tlm); break;
                case "\"": tw = num(ops, 0); tc = num(ops, 1); // fall through
                case "'": tm = tlm = mul(new double[] {1, 0, 0, 1, 0, -leading}, tlm); // fall through
                case "Tj": case "TJ": {
                    Object arg = ops.get(ops.size() - 1);
                    List parts = arg instanceof List ? (List) arg : Collections.singletonList(arg);
                    double[] trm = mul(tm, ctm);
                    Chunk k = new Chunk();
                    k.x = trm[4];
                    k.y = trm[5];
                    k.h = size * Math.hypot(trm[2], trm[3]);
                    StringBuilder text = new StringBuilder();
                    double w = 0;
                    for (Object part : parts) {
                        if (part instanceof Double) {
                            double adv = -(Double) part / 1000 * size * th;
                            if ((Double) part < -200) text.append(' ');
                            w += adv;
                            continue;
                        }
                        byte[] s = (byte[]) part;
                        int step = font.twoBytes ? 2 : 1;
                        for (int i = 0; i + step <= s.length; i += step) {
                            int cd = step == 2 ? (s[i] & 0xff) * 256 + (s[i + 1] & 0xff) : s[i] & 0xff;
                            String u = font.uni.get(cd);
                            text.append(u != null ? u : step == 2 ? String.valueOf((char) cd) : new String(new byte[] {(byte) cd}, WIN));
                            w += (font.widths.getOrDefault(cd, 500.0) / 1000 * size + tc + (step == 1 && cd == 32 ? tw : 0)) * th;
                        }
                    }
                    tm = mul(new double[] {1, 0, 0, 1, w, 0}, tm);
                    k.x2 = mul(tm, ctm)[4];
                    k.text = text.toString();
                    if (k.x2 < k.x) { double t = k.x; k.x = k.x2; k.x2 = t; }
                    chunks.add(k);
                    break;
                }
                case "BI":
                    while (pos < b.length && !(b[pos] == 'E' && b[pos + 1] == 'I' && white(b[pos - 1]) && (pos + 2 >= b.length || white(b[pos + 2])))) pos++;
                    pos += 2;
                    skip();
                    break;
                default: break;
            }
            ops.clear();
        }
        b = keep;
        pos = keepPos;
    }

    static final Charset WIN = Charset.forName("windows-1252");

    static double num(List<Object> ops, int i) { return ((Number) ops.get(i)).doubleValue(); }

    static double[] nums(List<Object> ops, int n) {
        double[] r = new double[n];
        for (int i = 0; i < n; i++) r[i] = num(ops, ops.size() - n + i);
        return r;
    }
}
